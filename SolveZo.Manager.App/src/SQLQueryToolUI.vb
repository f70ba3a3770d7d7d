Imports System.Data.SqlClient

''' <summary>
''' Writes and tries the SQL query that reads hosts from another database.
''' </summary>
Public Class SQLQueryToolUI
    Inherits Form

    Private ReadOnly txtQuery As New TextBox With {.Dock = DockStyle.Top, .Multiline = True, .Height = 120, .ScrollBars = ScrollBars.Vertical}
    Private ReadOnly grdResult As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True}
    Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
    Private ReadOnly btnCancel As New Button With {.DialogResult = DialogResult.Cancel}
    Private ReadOnly btnOk As New Button With {.DialogResult = DialogResult.OK}
    Private WithEvents btnRun As New Button With {.Text = "SQL"}

    Public Property SqlBuilder As SqlConnectionStringBuilder

    Public Sub New()
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(640, 420)
        _buttons.Controls.AddRange(New Control() {btnCancel, btnOk, btnRun})
        Controls.AddRange(New Control() {grdResult, txtQuery, _buttons})
        CancelButton = btnCancel
        btnOk.Text = ManagerApplication.Singleton.Resources.Strings.ButtonOK
        btnCancel.Text = ManagerApplication.Singleton.Resources.Strings.ButtonCancel
    End Sub

    Public Property SqlQuery As String
        Get
            Return txtQuery.Text
        End Get
        Set(value As String)
            txtQuery.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the query on the database and returns its rows.
    ''' </summary>
    Public Shared Function ExecuteQuery(ByVal connectionString As String, ByVal query As String) As DataTable
        Dim table As New DataTable
        Using con As New SqlConnection(connectionString)
            Using adapter As New SqlDataAdapter(query, con)
                adapter.Fill(table)
            End Using
        End Using
        Return table
    End Function

    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRun.Click
        Try
            grdResult.DataSource = ExecuteQuery(SqlBuilder.ConnectionString, SqlQuery)
        Catch ex As SqlException
            ManagerApplication.Singleton.Resources.ShowMessage(ex.Message, Text)
        End Try
    End Sub

End Class
