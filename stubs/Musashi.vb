' Stand-in for the form printing control Musashi.RprtNET.PrintControl: it keeps the form file named
' by OpenFile and the texts set by name, and PrintPage draws those texts, one line each. The .rpr
' form layouts are not read.
Namespace Musashi.RprtNET

    Public Class PrintControl
        Public FormFile As String
        Public ReadOnly Texts As New Dictionary(Of String, String)

        Public Sub OpenFile(ByVal fileName As String)
            FormFile = fileName
            Texts.Clear()
        End Sub

        Public Sub SetText(ByVal name As String, ByVal text As String)
            Texts(name) = text
        End Sub

        Public Sub PrintPage(ByVal g As System.Drawing.Graphics)
            Using f As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 10)
                Dim y As Single = 0
                For Each kv In Texts
                    g.DrawString(kv.Key & ": " & kv.Value, f, System.Drawing.Brushes.Black, 0, y)
                    y += f.GetHeight(g)
                Next
            End Using
        End Sub
    End Class

End Namespace
