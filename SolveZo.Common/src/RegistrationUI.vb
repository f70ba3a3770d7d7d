Imports System.Xml.Serialization
Imports Alnovik.BusinessServices

''' <summary>
''' The licence of the PC and the product registration dialog. The licence (key, expiry date,
''' brand and activated modules) is kept in Licence.xml in the SolveZo common data folder; the
''' licence server confirms the key. Without a confirmed, unexpired licence the programs show
''' this dialog, and closing it ends them.
''' </summary>
Public Class RegistrationUI
    Inherits Form

    ''' <summary>
    ''' The stored licence.
    ''' </summary>
    Public Class Licence
        Public CustomerName As String = String.Empty
        Public LicenceKey As String = String.Empty
        Public ExpiryDate As Date = Date.MinValue
        Public Brand As SolveZoApplicationBase.ApplicationBrands = SolveZoApplicationBase.ApplicationBrands.SolveZo
        Public Modules As New List(Of String)
    End Class

    Private ReadOnly _txtCustomerName As New TextBox With {.Location = New Point(150, 20), .Width = 250}
    Private ReadOnly _txtLicenceKey As New TextBox With {.Location = New Point(150, 55), .Width = 250}
    Private ReadOnly _btnRegister As New Button With {.Location = New Point(244, 95), .Width = 75}
    Private ReadOnly _btnCancel As New Button With {.Location = New Point(325, 95), .Width = 75, .DialogResult = DialogResult.Cancel}
    Private ReadOnly _lblCustomerName As New Label With {.Location = New Point(15, 23), .AutoSize = True}
    Private ReadOnly _lblLicenceKey As New Label With {.Location = New Point(15, 58), .AutoSize = True}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(420, 135)
        MaximizeBox = False
        MinimizeBox = False
        Controls.AddRange(New Control() {_lblCustomerName, _txtCustomerName, _lblLicenceKey, _txtLicenceKey, _btnRegister, _btnCancel})
        AcceptButton = _btnRegister
        CancelButton = _btnCancel
        AddHandler _btnRegister.Click, AddressOf Register
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Dim strings As ManagerStringTable = GetStrings()
        Text = strings.RegistrationUI_Text
        _lblCustomerName.Text = strings.RegistrationUI_lblCustomerName
        _lblLicenceKey.Text = strings.RegistrationUI_lblLicenceKey
        _btnRegister.Text = strings.RegistrationUI_btnRegister
        _btnCancel.Text = strings.ButtonCancel
        Dim stored As Licence = LoadLicence()
        If stored IsNot Nothing Then
            _txtCustomerName.Text = stored.CustomerName
            _txtLicenceKey.Text = stored.LicenceKey
        End If
        MyBase.OnLoad(e)
    End Sub

    Private Shared Function GetStrings() As ManagerStringTable
        Dim app As SolveZoApplicationBase = SolveZoApplicationBase.Singleton
        If app IsNot Nothing AndAlso TypeOf app.Resources Is ManagerResources Then Return CType(app.Resources, ManagerResources).Strings
        Return New ManagerResources().Strings
    End Function

    ''' <summary>
    ''' Sends the key to the licence server; a confirmed key is stored and closes the dialog.
    ''' </summary>
    Private Sub Register(ByVal sender As Object, ByVal e As EventArgs)
        Dim message As String = String.Empty
        If New LicenceService.LicenceWebService().ValidateLicence(_txtLicenceKey.Text.Trim(), Environment.MachineName, message) Then
            Dim stored As Licence = If(LoadLicence(), New Licence)
            stored.CustomerName = _txtCustomerName.Text.Trim()
            stored.LicenceKey = _txtLicenceKey.Text.Trim()
            SaveLicence(stored)
            DialogResult = DialogResult.OK
        Else
            MessageBox.Show(Me, GetStrings().RegistrationUI_msgRefused & Environment.NewLine & message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

#Region " Licence "

    Private Shared Function LicenceFile() As String
        Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "SolveZo", "Licence.xml")
    End Function

    Private Shared Function LoadLicence() As Licence
        Try
            If Not IO.File.Exists(LicenceFile()) Then Return Nothing
            Using stream As New IO.FileStream(LicenceFile(), IO.FileMode.Open, IO.FileAccess.Read)
                Return CType(New XmlSerializer(GetType(Licence)).Deserialize(stream), Licence)
            End Using
        Catch ex As Exception
            LogEvent.AddEventLog("RegistrationUI:LoadLicence", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            Return Nothing
        End Try
    End Function

    Private Shared Sub SaveLicence(ByVal value As Licence)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(LicenceFile()))
        Using stream As New IO.FileStream(LicenceFile(), IO.FileMode.Create)
            Call New XmlSerializer(GetType(Licence)).Serialize(stream, value)
        End Using
    End Sub

    ''' <summary>
    ''' Writes an empty licence (no key, no module) when the PC has none yet.
    ''' </summary>
    Public Sub SaveLicenceIfNotExist()
        If Not IO.File.Exists(LicenceFile()) Then SaveLicence(New Licence)
    End Sub

    ''' <summary>
    ''' True when a licence key is stored and the licence server confirms it for this PC.
    ''' </summary>
    Public Function CheckLic() As Boolean
        Dim stored As Licence = LoadLicence()
        If stored Is Nothing OrElse stored.LicenceKey = String.Empty Then Return False
        Dim message As String = String.Empty
        Return New LicenceService.LicenceWebService().ValidateLicence(stored.LicenceKey, Environment.MachineName, message)
    End Function

    ''' <summary>
    ''' True when the stored licence has not expired.
    ''' </summary>
    Public Function IsValidLicence() As Boolean
        Dim stored As Licence = LoadLicence()
        Return stored IsNot Nothing AndAlso stored.ExpiryDate >= Date.Today
    End Function

    ''' <summary>
    ''' Gives the application the brand and the modules of the stored licence.
    ''' </summary>
    Public Sub CheckModulActivated()
        Dim app As SolveZoApplicationBase = SolveZoApplicationBase.Singleton
        Dim stored As Licence = LoadLicence()
        If app Is Nothing OrElse stored Is Nothing Then Return
        app.Modules = New List(Of String)(stored.Modules)
        app.Brand = stored.Brand
    End Sub

#End Region

End Class
