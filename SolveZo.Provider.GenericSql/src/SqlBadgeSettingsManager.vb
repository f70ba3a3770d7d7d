Imports System.IO
Imports System.Xml.Serialization
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The fields that can be placed on a badge, kept as one XML row of xmlconfigdata under the
''' "dragdropcolumns" key. The queries use only the columns of the base schema, as the upgrade
''' steps call this before xmlconfigdata gets its id column (step 63).
''' </summary>
Public Class SqlBadgeSettingsManager
    Implements IBadgeSettings

    Private Const DRAGDROPCOLUMNS_ID As String = "dragdropcolumns"
    Private Const QUERY_SELECT As String = "SELECT configdata FROM xmlconfigdata WHERE configkey=@configkey"
    Private Const QUERY_DELETE As String = "DELETE FROM xmlconfigdata WHERE configkey=@configkey"
    Private Const QUERY_INSERT As String = "INSERT INTO xmlconfigdata (configkey, configparentkey, configdata, lastupdated, configversion) VALUES (@configkey, @configparentkey, @configdata, @lastupdated, @configversion)"

    Private _provider As IDBProvider

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

    ''' <summary>
    ''' An empty list when none is stored.
    ''' </summary>
    Public Function GetDragDropColumns(ByVal tran As IServiceTransaction) As BadgeColumnSettingsList Implements IBadgeSettings.GetDragDropColumns
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT)
        cmd.AddNamedParameter("configkey", DRAGDROPCOLUMNS_ID)
        Dim xml As String = cmd.ExecuteScalarString("")
        If xml = String.Empty Then
            Return New BadgeColumnSettingsList
        End If
        Using reader As New StringReader(xml)
            Return DirectCast(New XmlSerializer(GetType(BadgeColumnSettingsList)).Deserialize(reader), BadgeColumnSettingsList)
        End Using
    End Function

    ''' <summary>
    ''' Adds the given fields to the stored list; a field whose mapping is stored already is left out.
    ''' </summary>
    Public Sub SetDragDropColumns(ByVal tran As IServiceTransaction, ByVal BadgeColumnSettingsList As BadgeColumnSettingsList) Implements IBadgeSettings.SetDragDropColumns
        Dim list = GetDragDropColumns(tran)
        For Each column As DragDropColumn In BadgeColumnSettingsList
            If Not list.Exists(Function(c) c.DBColumnMapping = column.DBColumnMapping) Then
                list.Add(column)
            End If
        Next
        UpdateDragDropColumnsText(tran, list)
    End Sub

    ''' <summary>
    ''' Stores the list as given, in place of the stored one.
    ''' </summary>
    Public Sub UpdateDragDropColumnsText(ByVal tran As IServiceTransaction, ByVal BadgeColumnSettingsList As BadgeColumnSettingsList)
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_DELETE)
        cmd.AddNamedParameter("configkey", DRAGDROPCOLUMNS_ID)
        cmd.ExecuteNonQuery()

        Dim xml As New StringWriter()
        Dim ns As New XmlSerializerNamespaces()
        ns.Add(String.Empty, String.Empty)
        Call New XmlSerializer(GetType(BadgeColumnSettingsList)).Serialize(xml, BadgeColumnSettingsList, ns)
        cmd = New SqlTransactionCommand(tran, _provider, QUERY_INSERT)
        cmd.AddNamedParameter("configkey", DRAGDROPCOLUMNS_ID)
        cmd.AddNamedParameter("configparentkey", String.Empty)
        cmd.AddNamedParameter("configdata", xml.ToString())
        cmd.AddNamedParameter("lastupdated", Date.Now)
        cmd.AddNamedParameter("configversion", 0)
        cmd.ExecuteNonQuery()
    End Sub

End Class
