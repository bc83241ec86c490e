''' <summary>
''' Starts the app on an STA thread with visual styles and runs FormMain until it closes.
''' </summary>
Friend NotInheritable Class Program
    Private Sub New()
    End Sub

    <STAThread()> _
    Friend Shared Sub Main()

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New FormMain())

    End Sub

End Class
