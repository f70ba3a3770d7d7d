Imports System.Reflection

Partial Class LocalSettingsUI

    ''' <summary>
    ''' Makes the controls of the page. The form designer's layout of this page is missing, so each
    ''' declared control is made and placed in rows in the order of declaration, a run of option
    ''' buttons in a box of its own so that each run is one choice.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim made As New List(Of Object)
        For Each p As PropertyInfo In GetType(LocalSettingsUI).GetProperties(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            Dim t As Type = p.PropertyType
            If p.CanWrite AndAlso p.GetIndexParameters.Length = 0 AndAlso GetType(System.ComponentModel.Component).IsAssignableFrom(t) AndAlso
               Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing AndAlso p.GetValue(Me) Is Nothing Then
                Dim item As Object = Activator.CreateInstance(t)
                If TypeOf item Is Control Then DirectCast(item, Control).Name = p.Name
                p.SetValue(Me, item)
                made.Add(item)
            End If
        Next
        Me.hdrTop.Dock = DockStyle.Top
        Me.pnlMain.Dock = DockStyle.Fill
        Me.pnlMain.AutoScroll = True
        ' Runs of option buttons go in a box each; labels start a new row.
        Dim items As New List(Of Control)
        Dim radios As Panel = Nothing
        For Each item As Object In made
            Dim c As Control = TryCast(item, Control)
            If c Is Nothing OrElse TypeOf c Is Panel OrElse TypeOf c Is GroupBox OrElse TypeOf c Is TabControl OrElse TypeOf c Is TabPage OrElse
               c Is Me.hdrTop Then Continue For
            If TypeOf c Is Label OrElse TypeOf c Is CheckBox OrElse TypeOf c Is ButtonBase Then c.Size = c.PreferredSize
            If TypeOf c Is RadioButton Then
                If radios Is Nothing Then
                    radios = New Panel With {.Height = 0, .Width = 0}
                    items.Add(radios)
                End If
                c.Location = New Point(radios.Width, 0)
                radios.Controls.Add(c)
                radios.Size = New Size(radios.Width + c.Width + 8, Math.Max(radios.Height, c.Height))
            Else
                radios = Nothing
                items.Add(c)
            End If
        Next
        Dim x As Integer = 8, y As Integer = 8, rowHeight As Integer = 0
        For Each c As Control In items
            If (TypeOf c Is Label AndAlso x > 8) OrElse x + c.Width > 880 Then
                x = 8
                y += rowHeight + 6
                rowHeight = 0
            End If
            c.Location = New Point(x, y)
            Me.pnlMain.Controls.Add(c)
            x += c.Width + 8
            rowHeight = Math.Max(rowHeight, c.Height)
        Next
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.hdrTop)
        Me.pnlMain.BringToFront()
        Me.Name = "LocalSettingsUI"
        Me.Size = New Size(906, 700)
    End Sub

End Class
