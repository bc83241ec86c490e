''' <summary>
''' Stores a form's location, size and window state as five values under a section named after the
''' form, written through PutiniFile and read back through GetiniFile.
''' </summary>
Module ModuleFormSettings

    Private Const KEY_LOCATION_X As String = "Location_X"
    Private Const KEY_LOCATION_Y As String = "Location_Y"
    Private Const KEY_SIZE_H As String = "Size_H"
    Private Const KEY_SIZE_W As String = "Size_W"
    Private Const KEY_WINDOWSTATE As String = "WindowState"

    Public Structure stFormPosition
        Dim FormLocation As Point
        Dim FormSize As Size
        Dim WindowState As System.Windows.Forms.FormWindowState
    End Structure
    '
    Public Function GetFormPosition(ByVal FormName As String, ByRef FormPosition As stFormPosition) As Boolean
        Dim rTn As Boolean = False
        Dim tmp As String = ""
        Try
            FormPosition.FormLocation.X = CType(GetiniFile(FormName, KEY_LOCATION_X, ""), Integer)
            FormPosition.FormLocation.Y = CType(GetiniFile(FormName, KEY_LOCATION_Y, ""), Integer)
            FormPosition.FormSize.Height = CType(GetiniFile(FormName, KEY_SIZE_H, ""), Integer)
            FormPosition.FormSize.Width = CType(GetiniFile(FormName, KEY_SIZE_W, ""), Integer)
            FormPosition.WindowState = CType(CType(GetiniFile(FormName, KEY_WINDOWSTATE, ""), Integer), System.Windows.Forms.FormWindowState)
            rTn = True
        Catch ex As Exception
        End Try
        Return rTn
    End Function
    '
    Public Sub SetFormPosition(ByVal FormName As String, ByVal FormLocation As Point, ByVal FormSize As Size, ByVal WindowState As System.Windows.Forms.FormWindowState)
        PutiniFile(FormName, KEY_LOCATION_X, FormLocation.X.ToString)
        PutiniFile(FormName, KEY_LOCATION_Y, FormLocation.Y.ToString)
        PutiniFile(FormName, KEY_SIZE_H, FormSize.Height.ToString)
        PutiniFile(FormName, KEY_SIZE_W, FormSize.Width.ToString)
        ' The window state is kept as its integer value, e.g. Maximized as 2, and GetFormPosition
        ' casts it back.
        PutiniFile(FormName, KEY_WINDOWSTATE, CType(WindowState, Integer).ToString)
    End Sub

End Module
