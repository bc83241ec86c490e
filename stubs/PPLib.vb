' Stand-in for the report preview form PPLib.frmPreview: a plain form whose ViewerControl1 lists
' each page of the report Document (sheet name, then its cells) and whose status line shows the
' page count. DocumentTitle is the window's title.
Namespace PPLib

    Public Class frmPreview
        Inherits System.Windows.Forms.Form

        Public WithEvents ViewerControl1 As AdvanceSoftware.VBReport7.ViewerControl
        Private ReadOnly _status As System.Windows.Forms.Label
        Private _totalPage As Integer

        Public Sub New()
            ViewerControl1 = New AdvanceSoftware.VBReport7.ViewerControl With {.Dock = System.Windows.Forms.DockStyle.Fill}
            _status = New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Bottom, .Height = 20}
            Controls.Add(ViewerControl1)
            Controls.Add(_status)
            Size = New System.Drawing.Size(800, 600)
            TotalPage = 0
        End Sub

        Public Property DocumentTitle() As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Public Property TotalPage() As Integer
            Get
                Return _totalPage
            End Get
            Set(ByVal value As Integer)
                _totalPage = value
                _status.Text = "全 " & value & " ページ"
            End Set
        End Property
    End Class

End Namespace
