' Holds shared colors for focused controls, grid cell states and highlight bands, with two
' routines that repaint a text box or combo box background with the focus color or the normal
' window color.
Imports System.Drawing

Module ModuleControlColor
    Public FocusColor As Color = Color.FromArgb(255, 255, 192)
    Public LostColor As Color = SystemColors.Window
    Public CellDisableColor As Color = Color.FromArgb(244, 244, 244)
    Public CellEnableColor As Color = SystemColors.Window
    ''' <summary>
    ''' Color is a structure, so this copies FocusColor's value when the module initializes;
    ''' assigning FocusColor later does not change this field.
    ''' </summary>
    Public CellSelectionBackColor As Color = FocusColor
    Public CellSelectionForeColor As Color = SystemColors.ControlText
    Public CellSikiBackColor As Color = Color.Lavender
    Public CellErrorColor As Color = Color.FromArgb(255, 192, 192)
    Public CellAutoCalcColor As Color = Color.FromArgb(192, 224, 224)
    Public CellEnableKintai1Color1 As Color = Color.FromArgb(223, 248, 222)
    Public CellEnableKintai1Color2 As Color = Color.FromArgb(242, 240, 213)
    Public CellEnableKintai1Color3 As Color = Color.FromArgb(236, 240, 255)
    Public CellEnableKintai1Color4 As Color = Color.FromArgb(250, 236, 251)

    ''' <summary>
    ''' Only TextBox and ComboBox instances are recolored; any other object passed in is left
    ''' untouched.
    ''' </summary>
    Public Sub SetFocusColor(ByRef ctrl As Object)
        If TypeOf (ctrl) Is TextBox Then
            CType(ctrl, TextBox).BackColor = FocusColor
        ElseIf TypeOf (ctrl) Is ComboBox Then
            CType(ctrl, ComboBox).BackColor = FocusColor
        End If
    End Sub
    Public Sub SetLostColor(ByRef ctrl As Object)
        If TypeOf (ctrl) Is TextBox Then
            CType(ctrl, TextBox).BackColor = LostColor
        ElseIf TypeOf (ctrl) Is ComboBox Then
            CType(ctrl, ComboBox).BackColor = LostColor
        End If
    End Sub
End Module
