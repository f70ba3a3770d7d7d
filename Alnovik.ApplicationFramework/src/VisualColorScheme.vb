''' <summary>
''' Holds the default colors for themed controls as public mutable fields, grouped by group boxes,
''' borders, panels, list views, buttons and toolbar items. The list-view colors are built from
''' ControlBorderColor and SidePanelBottomRightColor with an added alpha, taking their values once
''' at construction, so changing those fields later does not update them.
''' </summary>
Public Class VisualColorScheme
    Public GroupBoxLineColor As Color = Color.FromArgb(&HB7, &HC9, &HD9)
    Public ControlBorderColor As Color = Color.FromArgb(&H7F, &H9D, &HB9)
    Public MainPanelBackColor As Color = Color.FromArgb(&HF4, &HF4, &HF4)
    Public SidePanelTopLeftColor As Color = Color.FromArgb(&HF4, &HF4, &HF4)
    Public SidePanelBottomRightColor As Color = Color.FromArgb(&HD4, &HE1, &HE6)
    Public ListViewSelectedBackColor As Color = Color.FromArgb(140, SidePanelBottomRightColor) 'includes alpha
    Public ListViewFocusRectBorderColor As Color = Color.FromArgb(150, ControlBorderColor) 'includes alpha
    Public ListViewGridLineColor As Color = Color.FromArgb(100, ControlBorderColor)
    Public ButtonTopColor As Color = Color.White
    Public ButtonBottomColor As Color = Color.FromArgb(&HD3, &HD0, &HCB)
    Public ButtonBorderColor As Color = Color.FromArgb(&H5F, &H5D, &H62)
    Public ButtonDefaultBorderColor As Color = Color.FromArgb(&H43, &HD7, &HFC)
    Public ToolbarItemBackColor As Color = Color.FromArgb(&HC1, &HD3, &HE3)
    Public ToolbarItemCheckBackColor As Color = Color.FromArgb(&HC3, &HDC, &HED)
End Class
