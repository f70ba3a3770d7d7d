Option Strict On
Option Explicit On
Option Infer Off


' The StatefulBusinessObject assumes that below six fields are implemented
' in the database table as shown here:
'  [ObjectState] NVarChar(1),
'  [ObjectCreatedBy] VarChar(40),
'  [ObjectCreatedDate] DateTime,
'  [ObjectModifiedBy] VarChar(40),
'  [ObjectModifiedDate] DateTime,
'  [ts] TimeStamp,
''' <summary>
''' Base for objects that track an edit state. Removed objects stay in their lists and are filtered
''' out by StatefulBusinessObjectList.GetVisible.
''' </summary>
Public MustInherit Class StatefulBusinessObject
    Inherits BusinessObject

    Public Const OBJECTSTATE_INT_INITIAL As Integer = 0
    Public Const OBJECTSTATE_INT_MODIFIED As Integer = 1
    Public Const OBJECTSTATE_INT_REMOVED As Integer = 2


    ''' <summary>
    ''' These are the one-character forms of the state codes for the ObjectState column. Keep each
    ''' equal to its integer twin above.
    ''' </summary>
    Public Const OBJECTSTATE_STR_INITIAL As String = "0"
    Public Const OBJECTSTATE_STR_MODIFIED As String = "1"
    Public Const OBJECTSTATE_STR_REMOVED As String = "2"


    Public State As ObjectState = ObjectState.Initial

    Protected Sub New()
        MyBase.New()
    End Sub

    Enum ObjectState As Integer
        Initial = OBJECTSTATE_INT_INITIAL
        Modified = OBJECTSTATE_INT_MODIFIED
        Removed = OBJECTSTATE_INT_REMOVED
        ' Names the callers use; most stand for the same values as those above.
        Unchanged = Initial
        None = Initial
        Normal = Initial
        NotLoaded = Initial
        TRANSC_ACTIVE = Initial
        SavedOK = Modified
        TRANSC_FREE = Modified
        ToInsert = Modified
    End Enum

    Public Property StateInteger() As Integer
        Get
            Return CInt(State)
        End Get
        Set(value As Integer)
            ' CType does no range check, so any integer is accepted here, even one outside 0 to 2.
            State = CType(value, ObjectState)
        End Set
    End Property


End Class


Public Class StatefulBusinessObjectList(Of boType As {StatefulBusinessObject, New})
    Inherits List(Of boType)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Builds a new list without the Removed items and keeps the original order. The source list is
    ''' untouched, and the objects are shared between both lists, not copied.
    ''' </summary>
    Public Function GetVisible() As StatefulBusinessObjectList(Of boType)
        Dim oStatefulBusinessObjectList As New StatefulBusinessObjectList(Of boType)
        Dim removedCount As Integer
        For Each bo As boType In Me
            If bo.State <> StatefulBusinessObject.ObjectState.Removed Then
                oStatefulBusinessObjectList.Add(bo)
            Else
                removedCount += 1
            End If

        Next
        Return oStatefulBusinessObjectList
    End Function
End Class
