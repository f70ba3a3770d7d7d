Imports System.Data.SqlClient
Imports Alnovik.ApplicationFramework

''' <summary>
''' The wizard page of the SQL Server connection: server, database, and a SQL login (none for
''' Windows authentication).
''' </summary>
Friend Class MsSqlServerSettingsPage
    Inherits UserControl
    Implements Global.Alnovik.WizardUI.IWizardPage

    Private _type As MsSqlServerProviderType
    Private _txtServer As New TextBox
    Private _txtDatabase As New TextBox
    Private _txtUser As New TextBox
    Private _txtPassword As New TextBox With {.UseSystemPasswordChar = True}

    Public Sub New(ByVal type As MsSqlServerProviderType)
        _type = type
        Dim table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2}
        AddRow(table, "Server", _txtServer)
        AddRow(table, "Database", _txtDatabase)
        AddRow(table, "User (empty: Windows login)", _txtUser)
        AddRow(table, "Password", _txtPassword)
        Controls.Add(table)
    End Sub

    Private Shared Sub AddRow(ByVal table As TableLayoutPanel, ByVal text As String, ByVal box As TextBox)
        box.Width = 250
        table.Controls.Add(New Label With {.Text = text, .AutoSize = True})
        table.Controls.Add(box)
    End Sub

    Public ReadOnly Property PageControl() As Control Implements WizardUI.IWizardPage.PageControl
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property HeaderText() As String Implements WizardUI.IWizardPage.HeaderText
        Get
            Return "Microsoft SQL Server"
        End Get
    End Property

    Public ReadOnly Property InfoText() As String Implements WizardUI.IWizardPage.InfoText
        Get
            Return "Enter the server, the database and the login."
        End Get
    End Property

    Public Sub ActivatePage() Implements WizardUI.IWizardPage.ActivatePage
        Dim builder As New SqlConnectionStringBuilder(_type.ConnectionString)
        _txtServer.Text = builder.DataSource
        _txtDatabase.Text = builder.InitialCatalog
        _txtUser.Text = builder.UserID
        _txtPassword.Text = builder.Password
    End Sub

    ''' <summary>
    ''' The entries become the connection string of the provider type.
    ''' </summary>
    Public Sub QueryMoveNext(ByRef cancel As Boolean) Implements WizardUI.IWizardPage.QueryMoveNext
        Dim builder As New SqlConnectionStringBuilder()
        builder.DataSource = _txtServer.Text.Trim()
        builder.InitialCatalog = _txtDatabase.Text.Trim()
        builder.IntegratedSecurity = (_txtUser.Text.Trim() = String.Empty)
        If Not builder.IntegratedSecurity Then
            builder.UserID = _txtUser.Text.Trim()
            builder.Password = _txtPassword.Text
        End If
        _type.ConnectionString = builder.ConnectionString
    End Sub

    Public Sub QueryMovePrevious(ByRef cancel As Boolean) Implements WizardUI.IWizardPage.QueryMovePrevious
    End Sub

End Class
