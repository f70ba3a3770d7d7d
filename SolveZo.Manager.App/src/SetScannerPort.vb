' Shows a dialog for choosing the scanner's serial port. The constructor keeps the caller's port
' value, and Load localizes the labels and preselects that value. Opening the drop-down rebuilds
' the choices from the machine's serial ports. After OK, the caller reads the choice back through
' scannerport.
Imports SolveZo.Common

Public Class SetScannerPort

    Dim _scannerport As String
    ''' <summary>
    ''' Returns the combo box's current text rather than _scannerport, so the result is "None", a
    ''' bare port number, or whatever the user typed.
    ''' </summary>
    Public ReadOnly Property scannerport() As String
        Get
            Return cmbScannerCOMPort.Text
        End Get
    End Property

    Sub New(ByVal scannerport As String)
        InitializeComponent()
        _scannerport = scannerport
    End Sub

    Private Sub SetScannerPort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Localize()
    End Sub

    Private Sub cmbScannerCOMPort_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbScannerCOMPort.DropDown
        ' Clearing first keeps the list from gaining duplicates each time the drop-down opens.
        cmbScannerCOMPort.Items.Clear()
        cmbScannerCOMPort.Items.Add("None")
        For Each sp As String In IO.Ports.SerialPort.GetPortNames
            ' Strips the prefix so that "COM3" is listed as "3".
            cmbScannerCOMPort.Items.Add(sp.Replace("COM", ""))
        Next
    End Sub

    Sub Localize()
        Dim t As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        lblScannerCOMPort.Text = "COM Port"
        Me.btnOK.Text = t.ButtonOK
        Me.btnCancel.Text = t.ButtonCancel

        ' A stored value of "0" is shown as "None".
        If _scannerport = "0" Then cmbScannerCOMPort.Text = "None" Else cmbScannerCOMPort.Text = _scannerport


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' An empty choice shows a message and leaves the dialog open.
        If cmbScannerCOMPort.Text = String.Empty Then
            ManagerApplication.Singleton.Resources.ShowMessage("COM Port should not be empty", "COM Port")
            Return
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
