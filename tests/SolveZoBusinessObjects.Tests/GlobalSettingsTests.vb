Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' The global settings as the provider stores them: XmlSerializer text without namespaces, read
''' back with a serializer of the type (XmlConfigDataManager in 013).
''' </summary>
Public Class GlobalSettingsTests

    Private Shared Function Save(ByVal settings As SolveZoGlobalSettings) As String
        Dim ns As New XmlSerializerNamespaces()
        ns.Add(String.Empty, String.Empty)
        Using writer As New MemoryStream()
            Dim serializer As New XmlSerializer(GetType(SolveZoGlobalSettings))
            serializer.Serialize(New XmlTextWriter(writer, Text.Encoding.UTF8), settings, ns)
            writer.Position = 0
            Return New StreamReader(writer, Text.Encoding.UTF8).ReadToEnd()
        End Using
    End Function

    Private Shared Function Load(ByVal xml As String) As SolveZoGlobalSettings
        Using reader As New StringReader(xml)
            Return DirectCast(New XmlSerializer(GetType(SolveZoGlobalSettings)).Deserialize(reader), SolveZoGlobalSettings)
        End Using
    End Function

    <Fact>
    Public Sub SavedSettingsLoadBackWithTheirElementNames()
        Dim gs As New SolveZoGlobalSettings
        gs.GlobalVersion = 42
        gs.ForceManualLogOut = True
        gs.SyncPcName = "KIOSK-1"
        gs.AutoLogoutVisitorAtTime = New Date(2026, 1, 2, 18, 30, 0)
        gs.SyncRowVersion = 1234567890123
        gs.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.Rco
        gs.HostFilterListAtWebPrebook.Add(New FilterCondition With {.FieldType = FieldType.Department, .ConditionType = ConditionType.IsEqualTo, .Value = "Sales"})
        gs.VisitorMessagingSettings.Add(New MessagingSetting With {.LocationID = 7})
        gs.BadgeList.Add(New Badge)
        gs.LastUpdated = New NullableDate(Date.Now)

        Dim xml As String = Save(gs)
        Dim doc As New XmlDocument
        doc.LoadXml(xml)
        Assert.Equal("42", doc.SelectSingleNode("/SolveZoGlobalSettings/GlobalVersion").InnerText)
        Assert.Equal("Rco", doc.SelectSingleNode("/SolveZoGlobalSettings/PassageSystemSetting/PassageSystemModelType").InnerText)
        Assert.Null(doc.SelectSingleNode("/SolveZoGlobalSettings/LastUpdated"))

        Dim loaded As SolveZoGlobalSettings = Load(xml)
        Assert.Equal(42, loaded.GlobalVersion)
        Assert.True(loaded.ForceManualLogOut)
        Assert.Equal("KIOSK-1", loaded.SyncPcName)
        Assert.Equal(gs.AutoLogoutVisitorAtTime, loaded.AutoLogoutVisitorAtTime)
        Assert.Equal(1234567890123, loaded.SyncRowVersion)
        Assert.Equal(PassageSystemSettings.PassageSystemModelTypes.Rco, loaded.PassageSystemSetting.PassageSystemModelType)
        Assert.Equal("Sales", loaded.HostFilterListAtWebPrebook.Single().Value)
        Assert.Equal(7, loaded.VisitorMessagingSettings.Single().LocationID)
        Assert.Single(loaded.BadgeList)
        Assert.True(loaded.LastUpdated.IsNull)
    End Sub

    <Fact>
    Public Sub MissingElementsKeepTheDefaultsOfANewInstance()
        Dim loaded As SolveZoGlobalSettings = Load("<SolveZoGlobalSettings><GlobalVersion>3</GlobalVersion></SolveZoGlobalSettings>")
        Assert.Equal(3, loaded.GlobalVersion)
        Assert.NotNull(loaded.WiFiModule)
        Assert.NotNull(loaded.UserDefinedFields)
        Assert.Equal(500, loaded.MaxVisitsToReturnOnSearch)
    End Sub

End Class
