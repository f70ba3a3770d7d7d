' One survey question and its answer, stored as two small XML strings. ToChoiceXml and
' ParseChoiceXml convert between Choices/ColumnChoices and ChoiceXml. ToAnswerXml and
' ParseAnswerXml do the same for Answers and AnswerXml. Index selects the layout: 0, 1 and 2 give
' a flat list, while 3 gives a matrix whose rows are Choices and whose columns are ColumnChoices.
' Index must be set before calling any of these methods. For a matrix, Choices must already be
' filled before answers are parsed, because the answer elements are named after the rows.
Imports Alnovik.BusinessObjects
Imports System.Text
Imports System.Collections.Generic
Imports System.Xml
Public Class SurveyAnswer
    Inherits StatefulBusinessObject
    ''' <summary>
    ''' Open element format with name and value attribute.
    ''' {0} = element name, {1} = attribute name, {2} = attribute value.
    ''' </summary>
    Private Const ItemElement As String = "<{0} {1}=""{2}"">"
    ''' <summary>
    ''' Element format.
    ''' {0} = element name, {1} element value
    ''' </summary>
    Public Const Element As String = "<{0}>{1}</{0}>"
    ''' <summary>
    ''' These keys name the XML elements and the type attribute; writers and parsers share them, so
    ''' renaming one breaks reading of XML that is already stored.
    ''' </summary>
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
    ''' Index defaults to 0. Any value outside 0–3 makes both To…Xml methods return an empty string
    ''' and makes both parsers update only Type.
    ''' </summary>
    Public Index As Integer
    ''' <summary>
    ''' For Index 3 this holds the row labels, and each row also becomes an element name in the
    ''' answer XML.
    ''' </summary>
    Public Choices As ArrayList
    Public ColumnChoices As ArrayList
    Public ChoiceXml As String
    Public Answers As ArrayList
    Public AnswerXml As String
    ''' <summary>
    ''' Every list and string starts empty rather than Nothing, so the loops in the XML methods can
    ''' run on a fresh object.
    ''' </summary>
    Public Sub New()
        Type = String.Empty
        Name = String.Empty
        Text = String.Empty
        Selected = False
        Choices = New ArrayList
        ColumnChoices = New ArrayList
        ChoiceXml = String.Empty
        Answers = New ArrayList
        AnswerXml = String.Empty
    End Sub
    ''' <summary>
    ''' This repeats the default setup and then sets Name to the question name.
    ''' </summary>
    Public Sub New(ByVal questionName As String)
        Type = String.Empty
        Name = String.Empty
        Text = String.Empty
        Selected = False
        Choices = New ArrayList
        ColumnChoices = New ArrayList
        ChoiceXml = String.Empty
        Answers = New ArrayList
        AnswerXml = String.Empty
        Name = questionName
    End Sub
    ''' <summary>
    ''' Name doubles as the display text, and SortByName depends on it for ordering.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function
    ''' <summary>
    ''' Example: Index 0, Type "radio", Choices {"Yes","No"} gives &lt;choices
    ''' type="radio"&gt;&lt;choice&gt;Yes&lt;/choice&gt;&lt;choice&gt;No&lt;/choice&gt;&lt;/choices&gt;.
    ''' Index 3 writes row elements and then column elements inside the same root.
    ''' </summary>
    Public Function ToChoiceXml() As String
        Dim sb As New StringBuilder
        Select Case Index
            Case 0, 1, 2
                sb.Append(String.Format(ItemElement, ChoicesKey, _
                    TypeKey, Type))
                For Each choice As String In Choices
                    sb.Append(CreateElement(ChoiceKey, choice))
                Next
                sb.Append("</").Append(ChoicesKey).Append(">")
            Case 3 ' matrix
                sb.Append(String.Format(ItemElement, ChoicesKey, _
                    TypeKey, Type))
                For Each row As String In Choices
                    sb.Append(CreateElement(RowKey, row))
                Next
                For Each column As String In ColumnChoices
                    sb.Append(CreateElement(ColumnKey, column))
                Next
                sb.Append("</").Append(ChoicesKey).Append(">")
        End Select
        Return sb.ToString
    End Function
    ''' <summary>
    ''' The flat layout writes one answer element per entry. For a matrix, each answer is written
    ''' under an element named after its row, and only when Answers.Count equals Choices.Count and
    ''' is not zero. Otherwise only the empty &lt;answers type="…"&gt;&lt;/answers&gt; wrapper comes
    ''' out.
    ''' </summary>
    Public Function ToAnswerXml() As String
        Dim sb As New StringBuilder
        Select Case Index
            Case 0, 1, 2
                sb.Append(String.Format(ItemElement, AnswersKey, _
                    TypeKey, Type))
                For Each answer As String In Answers
                    sb.Append(CreateElement(AnswerKey, answer))
                Next
                sb.Append("</").Append(AnswersKey).Append(">")
            Case 3
                sb.Append(String.Format(ItemElement, AnswersKey, _
                    TypeKey, Type))
                Dim i As Integer = 0
                ' Example: Choices {"Speed","Very good"} with Answers {"Good","Bad"} passes this
                ' check and yields <Speed>Good</Speed><Very_x0020_good>Bad</Very_x0020_good>,
                ' because EncodeLocalName turns the space into _x0020_.
                Dim type2 As Boolean = (Choices.Count > 0 And _
                    (Answers.Count = Choices.Count))
                If type2 Then
                    While i < (Choices.Count)
                        ' The row text, encoded as an XML name, becomes the element name here
                        ' and the XPath in ParseAnswerXml.
                        sb.Append("<").Append(XmlConvert.EncodeLocalName(Choices.Item(i).ToString)).Append(">")
                        ' Answer text is escaped for XML content, while the row name is made safe
                        ' by EncodeLocalName instead.
                        sb.Append(System.Security.SecurityElement.Escape(Answers.Item(i).ToString))
                        sb.Append("</").Append(XmlConvert.EncodeLocalName(Choices.Item(i).ToString)).Append(">")
                        i = i + 1
                    End While
                End If
                sb.Append("</").Append(AnswersKey).Append(">")
        End Select
        Return sb.ToString
    End Function
    ''' <summary>
    ''' A null or empty value gives an empty element, such as &lt;choice&gt;&lt;/choice&gt;. Any
    ''' other value is XML-escaped first, so "&lt;" becomes "&amp;lt;".
    ''' </summary>
    Public Function CreateElement(ByVal name As String, _
        ByVal value As String) As String
        Return String.Format(Element, name, _
            If(String.IsNullOrEmpty(value), String.Empty, System.Security.SecurityElement.Escape(value)))
    End Function
    ''' <summary>
    ''' This reverses ToChoiceXml. It throws if ChoiceXml is not well-formed, and a
    ''' NullReferenceException follows if the root has no type attribute. The resolver is set to
    ''' Nothing so that loading never fetches external resources.
    ''' </summary>
    Public Sub ParseChoiceXml()
        Dim choiceList As New ArrayList
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(ChoiceXml)
        Dim rootNode As XmlElement = doc.DocumentElement
        Type = rootNode.Attributes(TypeKey).Value
        Select Case Index
            Case 0, 1, 2
                ' SelectNodes with a bare name matches only direct children of the root, which is
                ' where ToChoiceXml puts them.
                Dim choiceNodes As XmlNodeList = rootNode.SelectNodes(ChoiceKey)
                For Each node As XmlElement In choiceNodes
                    choiceList.Add(node.InnerText)
                Next
                Me.Choices = choiceList
            Case 3
                Dim xmlRows As XmlNodeList = rootNode.SelectNodes(RowKey)
                Dim colchoices As ArrayList
                Dim xmlColumns As XmlNodeList
                For Each node As XmlElement In xmlRows
                    choiceList.Add(node.InnerText)
                Next
                Me.Choices = choiceList
                colchoices = New ArrayList
                xmlColumns = rootNode.SelectNodes(ColumnKey)
                For Each node As XmlElement In xmlColumns
                    colchoices.Add(node.InnerText)
                Next
                ColumnChoices = colchoices
        End Select
    End Sub
    ''' <summary>
    ''' This reverses ToAnswerXml and has the same well-formedness and type-attribute requirements
    ''' as ParseChoiceXml.
    ''' </summary>
    Public Sub ParseAnswerXml()
        Dim answerList As New ArrayList
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(AnswerXml)
        Dim rootNode As XmlElement = doc.DocumentElement
        Type = rootNode.Attributes(TypeKey).Value
        Select Case Index
            Case 0, 1, 2
                Dim answerNodes As XmlNodeList = rootNode.SelectNodes(AnswerKey)
                For Each node As XmlElement In answerNodes
                    answerList.Add(node.InnerText)
                Next
                Me.Answers = answerList
            Case 3
                ' Each row in Choices is looked up by its encoded element name. A row with no
                ' element is skipped, so Answers can end up shorter than Choices, and ToAnswerXml
                ' will then write no rows at all.
                For i As Integer = 0 To Choices.Count - 1
                    Dim answerNode As XmlNode = _
                      rootNode.SelectSingleNode(XmlConvert.EncodeLocalName(Choices(i).ToString()))
                    If Not answerNode Is Nothing Then answerList.Add(answerNode.InnerText)
                Next
                Me.Answers = answerList
        End Select
    End Sub
    ''' <summary>
    ''' rootNode is converted implicitly to XmlElement, so an XPathDocument or other non-element
    ''' argument throws InvalidCastException. A key matching no node returns Nothing rather than an
    ''' empty string.
    ''' </summary>
    Public Function GetNodeValue(ByVal rootNode As System.Xml.XPath.IXPathNavigable, ByVal key As String) As String
        Dim elm As System.Xml.XmlElement = rootNode
        Dim nde As System.Xml.XmlNode
        nde = elm.SelectSingleNode(key)
        If nde Is Nothing Then
            Return Nothing
        Else
            Return nde.InnerText
        End If
    End Function
    Public Class List
        Inherits StatefulBusinessObjectList(Of SurveyAnswer)
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Shadows the base GetVisible so callers receive a SurveyAnswer.List; the result is a new
        ''' list holding the same objects.
        ''' </summary>
        Public Shadows Function GetVisible() As List
            Dim out As New List
            out.AddRange(MyBase.GetVisible())
            Return out
        End Function
        ''' <summary>
        ''' A sorted ComboBox orders the items by their ToString text, which is Name. The list is
        ''' then cleared and the same objects are re-added in that order, with duplicate names kept.
        ''' </summary>
        Public Sub SortByName()
            Dim listAsCombobox As New System.Windows.Forms.ComboBox
            With listAsCombobox
                .Sorted = True
                .BeginUpdate()
                For Each item As SurveyAnswer In Me
                    .Items.Add(item)
                Next
                .EndUpdate()
            End With
            Me.Clear()
            'repopulate
            For Each node As SurveyAnswer In listAsCombobox.Items
                Me.Add(node)
            Next
        End Sub
    End Class
End Class
