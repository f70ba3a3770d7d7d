' Holds two kinds of data objects: a file attached to a host, and a question whose choices and
' answers are stored as XML strings. Question's Index picks the XML layout: a flat list for 0 to
' 2, or a grid of rows and columns for 3. ToChoiceXml and ToAnswerXml build the strings from the
' lists, and ParseChoiceXml and ParseAnswerXml read them back. Index must be set before parsing,
' and ParseChoiceXml must run before ParseAnswerXml, because grid answers are looked up by row
' label.
Imports System
Imports System.Drawing
Imports System.Collections
Imports System.Collections.Generic
Imports System.Text
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports Alnovik.Common
Imports Alnovik.BusinessServices
Imports System.Xml
Imports System.Xml.XPath

#Region " HostFile "

Public Class HostFile
	Inherits StatefulBusinessObject

	Public Property HostId As Long
	Public Property FileName As String
	Public Property FileExtension As String
	Public Property FileData As Byte()
	Public Property Comments As String
	Public Property FilePath As String

	''' <summary>
	''' The text properties start empty rather than Nothing, so callers can read them without null
	''' checks; FileData stays Nothing until it is set.
	''' </summary>
	Sub New()
		FileName = String.Empty
		FileExtension = String.Empty
		Comments = String.Empty
		FilePath = String.Empty
	End Sub
End Class

#End Region

#Region " Question "

Public Class Question
	Inherits StatefulBusinessObject
	''' <summary>
	''' These are templates for String.Format: Element with ("choice", "A") gives
	''' &lt;choice&gt;A&lt;/choice&gt;, and ItemElement opens a root tag that has one attribute.
	''' </summary>
	Private Const ItemElement As String = "<{0} {1}=""{2}"">"
	Public Const Element As String = "<{0}>{1}</{0}>"
	Private Const TypeKey As String = "type"
	Private Const ChoicesKey As String = "choices"
	Private Const ChoiceKey As String = "choice"
	Private Const RowKey As String = "row"
	Private Const ColumnKey As String = "column"
	Private Const AnswersKey As String = "answers"
	Private Const AnswerKey As String = "answer"

	Public Type As String
	Public Name As String
	Public Text As String
	Public Selected As Boolean
	''' <summary>
	''' With any Index other than 0 to 3, the To…Xml methods return an empty string and the Parse
	''' methods read only Type.
	''' </summary>
	Public Index As Integer
	''' <summary>
	''' For layout 3, Choices holds the row labels and ColumnChoices holds the column labels;
	''' Answers holds one answer per row, in row order.
	''' </summary>
	Public Choices As New ArrayList
	Public ColumnChoices As New ArrayList
	Public ChoiceXml As String
	Public Answers As New ArrayList
	Public AnswerXml As String

	Public IsStretchText As Boolean
	Public HorizontalSize As Integer
	Public VerticalSize As Integer
	Public IsActivateSignArea As Boolean

	Sub New()
		Type = String.Empty
		Name = String.Empty
		Text = String.Empty
		Selected = False
		ChoiceXml = String.Empty
		AnswerXml = String.Empty
		IsStretchText = True
		HorizontalSize = 60
		VerticalSize = 60
		IsActivateSignArea = True

	End Sub

	Sub New(ByVal questionName As String)
		Type = String.Empty
		Name = String.Empty
		Text = String.Empty
		Selected = False
		ChoiceXml = String.Empty
		AnswerXml = String.Empty
		IsStretchText = True
		HorizontalSize = 60
		VerticalSize = 60
		IsActivateSignArea = True
		Name = questionName
	End Sub

	Public Overrides Function ToString() As String
		Return Name
	End Function

#Region "Get Utilities"

	''' <summary>
	''' For Index 0 with Type "x" and Choices A and B, the result is &lt;choices
	''' type="x"&gt;&lt;choice&gt;A&lt;/choice&gt;&lt;choice&gt;B&lt;/choice&gt;&lt;/choices&gt;.
	''' </summary>
	Public Function ToChoiceXml() As String
		Dim builder As StringBuilder = New StringBuilder
		Dim choice As String

		Select Case Index
			Case 0, 1, 2
				builder.Append(String.Format(ItemElement, ChoicesKey, TypeKey, Type))
				For Each choice In Choices
					builder.Append(CreateElement(ChoiceKey, choice))
				Next
				builder.Append("</").Append(ChoicesKey).Append(">")

			Case 3
				builder.Append(String.Format(ItemElement, ChoicesKey, TypeKey, Type))
				For Each choice In Choices
					builder.Append(CreateElement(RowKey, choice))
				Next
				For Each choice In ColumnChoices
					builder.Append(CreateElement(ColumnKey, choice))
				Next
				builder.Append("</").Append(ChoicesKey).Append(">")

		End Select

		Return builder.ToString

	End Function

	Public Function ToAnswerXml() As String

		Dim builder As StringBuilder = New StringBuilder
		Dim item As String
		Select Case Index
			Case 0, 1, 2
				builder.Append(String.Format(ItemElement, AnswersKey, TypeKey, Type))
				For Each item In Answers
					builder.Append(CreateElement(AnswerKey, item))
				Next
				builder.Append("</").Append(AnswersKey).Append(">")
			Case 3
				builder.Append(String.Format(ItemElement, AnswersKey, TypeKey, Type))
				Dim ctr As Integer = 0
				' Row answers are written only when there is at least one row and every row has an
				' answer; otherwise only the empty root is written. Row labels become element
				' names, so EncodeLocalName escapes characters that are not allowed in names; for
				' example, "Row 1" becomes Row_x0020_1.
				If Choices.Count > 0 And Answers.Count = Choices.Count Then
					While ctr < Choices.Count
						builder.Append("<").Append(XmlConvert.EncodeLocalName(Choices.Item(ctr).ToString)).Append(">")
						builder.Append(System.Security.SecurityElement.Escape(Answers.Item(ctr).ToString))
						builder.Append("</").Append(XmlConvert.EncodeLocalName(Choices.Item(ctr).ToString)).Append(">")
						ctr = ctr + 1
					End While

				End If
				builder.Append("</").Append(AnswersKey).Append(">")
		End Select

		Return builder.ToString

	End Function


	''' <summary>
	''' A null or empty value gives an empty element; any other value is escaped so that characters
	''' such as &lt; and &amp; stay valid XML.
	''' </summary>
	Public Function CreateElement(ByVal name As String, ByVal value As String) As String
		Return String.Format(Element, name, If(String.IsNullOrEmpty(value), String.Empty, System.Security.SecurityElement.Escape(value)))
	End Function

	''' <summary>
	''' Replaces Choices, and for Index 3 also ColumnChoices, with new lists. The root must have a
	''' type attribute, because if it is missing, ItemOf returns Nothing and reading Value throws.
	''' </summary>
	Public Sub ParseChoiceXml()

		Dim values As New ArrayList
		Dim xmlDoc As New XmlDocument
		Dim rootElement As XmlElement
		xmlDoc.LoadXml(ChoiceXml)
		rootElement = xmlDoc.DocumentElement
		Type = rootElement.Attributes.ItemOf(TypeKey).Value
		Select Case Index

			Case 0, 1, 2
				Dim xList As XmlNodeList
				Dim choice As XmlElement
				xList = rootElement.SelectNodes(ChoiceKey)
				For Each choice In xList
					values.Add(choice.InnerText)
				Next
				Choices = values

			Case 3
				Dim xList As XmlNodeList
				Dim row As XmlElement
				xList = rootElement.SelectNodes(RowKey)
				For Each row In xList
					values.Add(row.InnerText)
				Next
				Choices = values


				Dim columnValues As New ArrayList
				Dim xListColumn As XmlNodeList
				Dim column As XmlElement
				xListColumn = rootElement.SelectNodes(ColumnKey)
				For Each column In xListColumn
					columnValues.Add(column.InnerText)
				Next
				ColumnChoices = columnValues


		End Select


	End Sub

	Public Sub ParseAnswerXml()
		Dim values As New ArrayList
		Dim xmlDoc As New XmlDocument
		Dim rootElement As XmlElement
		xmlDoc.LoadXml(AnswerXml)
		rootElement = xmlDoc.DocumentElement
		Type = rootElement.Attributes.ItemOf(TypeKey).Value
		Select Case Index

			Case 0, 1, 2
				Dim xList As XmlNodeList
				Dim answer As XmlElement
				xList = rootElement.SelectNodes(AnswerKey)
				For Each answer In xList
					values.Add(answer.InnerText)
				Next
				Answers = values

			Case 3
				Dim ctr As Integer = 0

				' If a row label has no matching element, SelectSingleNode returns Nothing and
				' reading InnerText throws.
				While ctr < Choices.Count
					Dim answer As XmlNode
					answer = rootElement.SelectSingleNode(XmlConvert.EncodeLocalName(Choices.Item(ctr).ToString))
					values.Add(answer.InnerText)


					ctr = ctr + 1
				End While
				Answers = values

		End Select

	End Sub
	''' <summary>
	''' rootNode must be an XmlElement, or the cast throws. Returns Nothing when key matches no
	''' child.
	''' </summary>
	Public Function GetNodeValue(ByVal rootNode As IXPathNavigable, ByVal key As String) As String
		Dim node As XmlElement = CType(rootNode, XmlElement)
		Dim xmlNode As XmlNode = node.SelectSingleNode(key)
		If xmlNode Is Nothing Then
			Return Nothing
		End If

		Return xmlNode.InnerText
	End Function

#End Region
#Region " List "

	Public Class List
		Inherits StatefulBusinessObjectList(Of Question)

		Public Function GetVisible() As List

			Dim visibleList As New List
			visibleList.AddRange(MyBase.GetVisible)
			Return visibleList

		End Function

		''' <summary>
		''' The ComboBox is never shown; it only sorts. It orders the items by their ToString text,
		''' which is Name, and then the list is cleared and refilled in that order.
		''' </summary>
		Public Sub SortByName()
			Dim sort As New ComboBox
			sort.Sorted = True
			sort.BeginUpdate()

			Dim sortedQuestion As Question
			Dim item As Question
			For Each item In Me
				sort.Items.Add(item)
			Next
			sort.EndUpdate()

			Me.Clear()
			For Each sortedQuestion In sort.Items
				Me.Add(sortedQuestion)
			Next

		End Sub

	End Class

#End Region

End Class

#End Region
