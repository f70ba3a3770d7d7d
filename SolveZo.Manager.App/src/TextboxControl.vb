''' <summary>
''' Builds a bordered, multiline, read-only WinForms TextBox that the user can drag and resize with
''' the mouse. MouseDown stores the press point and starts a drag. MouseMove resizes the box from
''' the 10-pixel bottom-right corner zone, or else moves it by the pointer's offset from the press
''' point. MouseUp stops the drag and clamps negative edges to zero. Click or hover publishes the
''' box as SelectedControl, and each move or resize sets DataDirty.
''' </summary>
Public Class TextboxControl : Inherits AbstractControlFactory
    Public Overrides Function CreateControl() As System.Windows.Forms.Control
        ' Creates the box with empty text.
        Return CreateContol("")
    End Function
    Private WithEvents textbox As TextBox
    Dim control_Selected As Boolean
    Dim mouse_Clicked As Boolean
    Dim dragInProgress As Boolean
    Dim resizeInProgress As Boolean
    Dim dropX As Integer
    ''' <summary>
    ''' Offset of the pointer inside the box at MouseDown, used unchanged for every move until the
    ''' button is released.
    ''' </summary>
    Dim dropY As Integer

    Public Overrides Function CreateContol(ByRef controlInfo As Object) As Control
        textbox = New TextBox
        textbox.Text = CStr(controlInfo)
        ' Multiline lets the height follow a dragged or assigned size, since a single-line TextBox
        ' keeps its height fitted to the font.
        textbox.Multiline = True
        textbox.BorderStyle = BorderStyle.FixedSingle
        ' Assigning to the function name sets the return value without leaving, so the ReadOnly
        ' line below still applies to the returned box.
        CreateContol = textbox
        ' The user cannot type into the box, while code can still set Text.
        textbox.ReadOnly = True

    End Function
    ''' <summary>
    ''' Indicates if textbox selected.
    ''' </summary>
    Private Sub textbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textbox.Click
        ControlSelected = True
        SelectedControl = textbox

    End Sub

    ''' <summary>
    ''' Mouse is not clicked and drag is not in progress.
    ''' </summary>
    Private Sub textbox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles textbox.MouseUp
        ' With the flag cleared, MouseMove only switches the cursor until the next MouseDown.
        dragInProgress = False
        MouseClicked = False
        ' The left and top edges are held at zero on release.
        If textbox.Left < 0 Then
            textbox.Left = 0
        End If
        If textbox.Top < 0 Then
            textbox.Top = 0
        End If

    End Sub

    ''' <summary>
    ''' Capture the drop point and mark dragInProgress.
    ''' </summary>
    Private Sub textbox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles textbox.MouseDown
        dragInProgress = True
        MouseClicked = True
        dropX = e.X
        dropY = e.Y

    End Sub

    ''' <summary>
    ''' If resize verify.true do size control.
    ''' If dragInProgress, do move control.
    ''' </summary>
    Private Sub textbox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles textbox.MouseMove
        ' For a 200 by 60 box, resize mode starts once e.X is at least 190 and e.Y is at least 50.
        If (e.X >= textbox.Width - 10 And e.Y >= textbox.Height - 10) Then
            resizeInProgress = True
            textbox.Cursor = Cursors.SizeNWSE
            If dragInProgress Then
                ' Pointer coordinates are relative to the box, so the pointer becomes its
                ' bottom-right corner: (150, 70) yields a 150 by 70 box.
                textbox.Size = New Size(e.X, e.Y)
                DataDirty = True
            End If
        Else
            resizeInProgress = False
            textbox.Cursor = Cursors.SizeAll

            If dragInProgress Then
                ' A box at (20, 30) pressed at (4, 4), with the pointer now at (10, 1), moves to
                ' (26, 27).
                Dim newTextboxLoc As Point = New Point(textbox.Location.X + (e.X - dropX),
                                                      textbox.Location.Y + (e.Y - dropY))

                textbox.Location = newTextboxLoc
                DataDirty = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Get and set control size
    ''' </summary>
    Public Overrides Property ControlSize As System.Drawing.Size
        Set(value As System.Drawing.Size)
            textbox.Size = value
        End Set
        Get
            Return textbox.Size
        End Get

    End Property

    ''' <summary>
    ''' Get and set control location
    ''' </summary>
    Public Overrides Property ControlLocation As System.Drawing.Point
        Set(value As System.Drawing.Point)
            textbox.Location = value
        End Set
        Get
            Return textbox.Location
        End Get
    End Property

    Private Sub textbox_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles textbox.MouseHover
        ' Hovering selects the box exactly as a click does.
        Me.ControlSelected = True
        SelectedControl = textbox
    End Sub
End Class
