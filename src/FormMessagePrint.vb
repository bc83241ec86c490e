''' <summary>
''' Wait dialog shown during printing. Loading it starts an 800 ms timer that makes the wait label
''' blink. The button only sets the Cancel flag, which the caller must poll. Disposing the form
''' stops and releases the timer.
''' </summary>
Public Class FormMessagePrint

    Private TimerBrink As New System.Windows.Forms.Timer
    Private _cancel As Boolean

    Public ReadOnly Property Cancel() As Boolean
        Get
            Return _cancel
        End Get
    End Property

    Private Sub FormMessagePrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag is reset on every load, so a reused form starts out not cancelled.
        _cancel = False
        Me.LabelCount.Text = ""

        Me.TimerBrink.Interval = 800
        AddHandler TimerBrink.Tick, AddressOf TimerBrink_Tick
        Me.TimerBrink.Enabled = True
    End Sub

    Private Sub FormMessagePrint_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Me.TimerBrink.Enabled = False
        ' The handler is detached before the timer is disposed, so no further tick reaches this
        ' form.
        RemoveHandler TimerBrink.Tick, AddressOf TimerBrink_Tick
        Me.TimerBrink.Dispose()
    End Sub

    Private Sub TimerBrink_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.LabelWaitMessage.Visible = Not Me.LabelWaitMessage.Visible
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        _cancel = True
    End Sub

End Class
