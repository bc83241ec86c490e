' Displays the text passed in through the Message property.
Option Strict On

Public Class FormMessage

    Public WriteOnly Property Message() As String
        Set(ByVal value As String)
            LabelMessage.Text = value
        End Set
    End Property
End Class
