' One choice in a list field: display text plus per-choice settings for badges, host filters,
' visibility, locations and door signals. Each new value gets a fresh GUID as its ID.
Imports System.Xml.Serialization

Public Class UserDefinedListValue
    <XmlIgnore()>
    Public Logoimage As System.Drawing.Image
    Public ID As String = UniqueID.NewID
    Public Value As String = String.Empty
    Public Visible As Boolean = True
    Public SurveyEnable As Boolean = False
    Public PrintBadgeEnable As Boolean = False
    Public PrintBadgeId As String = String.Empty
    Public WifiBadgeEnable As Boolean = False
    Public IsDefalutValue As Boolean = False
    Public IsChecked As Boolean = False
    Public HostFilterConditionList As New List(Of FilterCondition)
    Public UserDefinedListValueVisibilityList As New List(Of UserDefinedListValueVisibility)
    Public UserDefinedValueAllowedLocationList As New AllowedLocationList
    Public AccessGroupVisitorId As Integer = 0
    Public AccessGroupVisitorName As String = String.Empty
    Public IsSetVisitorToLocation As Boolean = False
    Public SetVisitorToLocation As Long
    Public IsSetSendDoorSignal As Boolean = False
    Public UdfRelayIp As SolveZoDoorOpenerWEB.RelayIp
    Public Overrides Function ToString() As String
        ' The default value is marked in its text; for example, "Guest" shows as "Guest *".
        If IsDefalutValue Then
            Return Value + " *"
        End If
        Return Value
    End Function

    Public Function Clone() As UserDefinedListValue
        ' This is a shallow copy: it keeps the same ID and shares the lists and the image with the
        ' original, so list edits made through either one show in both.
        Dim copy As UserDefinedListValue = Me.MemberwiseClone()
        Return copy

    End Function 'Clone

End Class
