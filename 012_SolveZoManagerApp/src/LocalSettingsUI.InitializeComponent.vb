Imports System.Reflection

Partial Class LocalSettingsUI

    ''' <summary>
    ''' Makes the controls of the page. The form designer's layout of this page is missing, so each
    ''' declared control is made and placed in the order of declaration, a run of option buttons in
    ''' a box of its own so that each run is one choice.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim made As New List(Of Object)
        For Each p As PropertyInfo In GetType(LocalSettingsUI).GetProperties(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            Dim t As Type = p.PropertyType
            If p.CanWrite AndAlso p.GetIndexParameters.Length = 0 AndAlso GetType(System.ComponentModel.Component).IsAssignableFrom(t) AndAlso
               Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing AndAlso p.GetValue(Me) Is Nothing Then
                Dim item As Object = Activator.CreateInstance(t)
                p.SetValue(Me, item)
                made.Add(item)
            End If
        Next
        Me.hdrTop.Dock = DockStyle.Top
        Me.pnlMain.Dock = DockStyle.Fill
        Me.pnlMain.AutoScroll = True
        Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(8)}
        Dim radios As FlowLayoutPanel = Nothing
        For Each item As Object In made
            Dim c As Control = TryCast(item, Control)
            If c Is Nothing OrElse TypeOf c Is Panel OrElse TypeOf c Is GroupBox OrElse TypeOf c Is TabControl OrElse TypeOf c Is TabPage OrElse
               c Is Me.hdrTop Then Continue For
            If TypeOf c Is Label OrElse TypeOf c Is CheckBox OrElse TypeOf c Is ButtonBase Then c.AutoSize = True
            If TypeOf c Is RadioButton Then
                If radios Is Nothing Then
                    radios = New FlowLayoutPanel With {.AutoSize = True}
                    flow.Controls.Add(radios)
                End If
                radios.Controls.Add(c)
            Else
                radios = Nothing
                If TypeOf c Is Label AndAlso flow.Controls.Count > 0 Then flow.SetFlowBreak(flow.Controls(flow.Controls.Count - 1), True)
                flow.Controls.Add(c)
            End If
        Next
        Me.pnlMain.Controls.Add(flow)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.hdrTop)
        Me.pnlMain.BringToFront()
        Me.Name = "LocalSettingsUI"
        Me.Size = New Size(906, 700)
    End Sub

End Class
