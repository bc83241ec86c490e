''' <summary>
''' Defines two value types of identical shape for combo-box and list-box items. Each pairs the
''' display text with an integer value and an optional second string. ToString returns only the
''' text, so a bound control shows that text while code reads the other fields.
''' </summary>
Module ModuleComboListBox
    Public Structure ComboItem
        Dim Text As String
        Dim Data As Integer
        Dim OptionText As String

        Public Overrides Function ToString() As String
            Return Text
        End Function

        Public Sub New(ByVal st As String, ByVal it As Integer, Optional ByVal st_1 As String = "")
            Text = st
            Data = it
            OptionText = st_1
        End Sub
    End Structure

    Public Structure ListItem
        Dim Text As String
        Dim Data As Integer
        Dim OptionText As String

        Public Overrides Function ToString() As String
            Return Text
        End Function

        Public Sub New(ByVal st As String, ByVal it As Integer, Optional ByVal st_1 As String = "")
            Text = st
            Data = it
            OptionText = st_1
        End Sub
    End Structure
End Module
