' Survey keeps a survey's texts, failure handling, colors and close behaviour, plus the locations
' it may run at. It inherits edit-state tracking, and its nested List adds a typed GetVisible and
' an in-place sort by name.
Imports System.Windows.Forms
Imports Alnovik.BusinessServices

Public Class Survey
  Inherits StatefulBusinessObject

  Public CreatedDate As New NullableDate
  Public Name As String = String.Empty
  Public LanguageID As String = String.Empty
  Public IntroductionText As String = String.Empty
  Public FeedbackText As String = String.Empty
  Public Status As String = String.Empty
  Public FailureText As String = String.Empty
  ''' <summary>
  ''' Plain Integer. The enum below names values 1 and 2, and the default 0 matches neither.
  ''' </summary>
  Public FailureAction As Integer
  ''' <summary>
  ''' FailureAction values that still let the visit go on after a failed survey.
  ''' </summary>
  Public Enum FailureActions
    EnableButtonFinishTheVisit = 1
    BadgeSurveyPrintingOnly = 2
  End Enum
  Public FailureTextBadge As String = String.Empty
  Public CorrectTextBadge As String = String.Empty
  ''' <summary>
  ''' Colors are stored as ARGB integers, and both start as Blue.
  ''' </summary>
  Public BackgroundColor As Integer = System.Drawing.Color.Blue.ToArgb
  Public BorderColor As Integer = System.Drawing.Color.Blue.ToArgb
  Public IsCloseByButton As Boolean = True
  Public IsCloseByTime As Boolean = False
  Public CloseTime As Integer = 3
  Public IsButtonColorWhite As Boolean = False
  Public IsButtonColorBlack As Boolean = True

  Public IsRunPowerpointBeforeSurveyStart As Boolean = False
  Public PowerPointFilePath As String = String.Empty

  Public SurveyAllowedLocationList As New AllowedLocationList

  Public Overrides Function ToString() As String
    Return Name
  End Function

  Public Class List
    Inherits StatefulBusinessObjectList(Of Survey)

    ''' <summary>
    ''' Shadows the base GetVisible, which drops items in the Removed state, and copies that result
    ''' into a Survey.List so callers keep the typed list.
    ''' </summary>
    Public Shadows Function GetVisible() As Survey.List
      Dim l As New Survey.List
      l.AddRange(MyBase.GetVisible)
      Return l
    End Function

    Public Sub SortByName()
      ' Sorting goes through a sorted ComboBox, which orders items by their text. ToString returns
      ' Name, so surveys sort by Name, duplicates are kept and the list is then refilled in that
      ' order.
      Dim combobox As New ComboBox
      combobox.Sorted = True
      combobox.BeginUpdate()
      For Each o As Survey In Me
        combobox.Items.Add(o)
      Next
      combobox.EndUpdate()
      Me.Clear()
      For Each o As Survey In combobox.Items
        Me.Add(o)
      Next
    End Sub
  End Class
End Class
