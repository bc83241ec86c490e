''' <summary>
''' Supplies three Windows Forms controls that replace stock drawing or value conversion.
''' TextBoxEnabled paints its own text only while disabled, so disabled text is drawn in ForeColor
''' instead of the native disabled appearance. TextBoxDrawLine always paints itself. When it has no
''' border, it also draws any of four caller-supplied pens along the client edges before drawing its
''' text. CustomCheckBoxCell turns grid cell values into Booleans for display and passes clicked
''' values back through CheckBoItem.FromFormatted.
''' </summary>
Public Class TextBoxEnabled
	Inherits System.Windows.Forms.TextBox
	
	Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
		MyBase.OnEnabledChanged(e)
		
		' UserPaint is on only while the box is disabled: when enabled, the native edit control
		' draws and edits the text; when disabled, OnPaint below takes over.
		If Enabled Then
			Me.SetStyle(System.Windows.Forms.ControlStyles.UserPaint, False)
		Else
			Me.SetStyle(System.Windows.Forms.ControlStyles.UserPaint, True)
		End If
		
		' Invalidate forces a repaint under the new style at once; without it the old appearance
		' would stay until something else caused a paint.
		Me.Invalidate()
	End Sub
	
	Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
		MyBase.OnPaint(e)
		
		Dim brs As New System.Drawing.SolidBrush(ForeColor)
		Dim sf As New System.Drawing.StringFormat
		sf.LineAlignment = System.Drawing.StringAlignment.Center
		
		' TextAlign chooses only the horizontal placement, and the text is always centred
		' vertically. A Right value falls to the Else branch and maps to Far.
		If TextAlign = HorizontalAlignment.Left Then
			sf.Alignment = System.Drawing.StringAlignment.Near
		ElseIf TextAlign = HorizontalAlignment.Center Then
			sf.Alignment = System.Drawing.StringAlignment.Center
		Else
			sf.Alignment = System.Drawing.StringAlignment.Far
		End If
		
		' The text is laid out within the client rectangle, so its position does not depend on the
		' area being repainted.
		e.Graphics.DrawString(Text, Me.Font, brs, Me.ClientRectangle, sf)
		
		' The brush and format are created on every paint and released here, once drawing is
		' finished.
		sf.Dispose()
		brs.Dispose()
	End Sub
	
End Class

Public Class TextBoxDrawLine
	Inherits System.Windows.Forms.TextBox
	
	''' <summary>
	''' Each pen is drawn only when it is not Nothing and only while BorderStyle is None. The
	''' control never disposes these pens, so the caller keeps ownership of them.
	''' </summary>
	Private _leftLine As System.Drawing.Pen = Nothing 'Noneの場合の左罫線
	Private _topLine As System.Drawing.Pen = Nothing 'Noneの場合の上罫線
    Private _rightLine As System.Drawing.Pen = Nothing 'Noneの場合の右罫線
	Private _bottomLine As System.Drawing.Pen = Nothing 'Noneの場合の底罫線
	
	Public Property LeftLine() As System.Drawing.Pen
		Get
			Return _leftLine
		End Get
		Set(ByVal Value As System.Drawing.Pen)
			_leftLine = Value
		End Set
	End Property
	Public Property TopLine() As System.Drawing.Pen
		Get
			Return _topLine
		End Get
		Set(ByVal Value As System.Drawing.Pen)
			_topLine = Value
		End Set
	End Property
	Public Property RightLine() As System.Drawing.Pen
		Get
			Return _rightLine
		End Get
		Set(ByVal Value As System.Drawing.Pen)
			_rightLine = Value
		End Set
	End Property
	Public Property BottomLine() As System.Drawing.Pen
		Get
			Return _bottomLine
		End Get
		Set(ByVal Value As System.Drawing.Pen)
			_bottomLine = Value
		End Set
	End Property
	
	Public Sub New()
		MyBase.New()
		' UserPaint is set for the whole life of this control, so OnPaint below always draws the
		' text, whether the box is enabled or not.
		Me.SetStyle(System.Windows.Forms.ControlStyles.UserPaint, True)
	End Sub
	
	Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
		MyBase.OnPaint(e)
		
		' With any border style other than None the four pens are ignored and only the text is
		' drawn.
		If Me.BorderStyle = System.Windows.Forms.BorderStyle.None Then
			If _leftLine IsNot Nothing Then
				' Lines follow the edges of the client rectangle, whatever area is being repainted.
				e.Graphics.DrawLine(_leftLine, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Left, Me.ClientRectangle.Bottom)
			End If
			If _topLine IsNot Nothing Then
				e.Graphics.DrawLine(_topLine, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Right, Me.ClientRectangle.Top)
			End If
			If _rightLine IsNot Nothing Then
				e.Graphics.DrawLine(_rightLine, Me.ClientRectangle.Right, Me.ClientRectangle.Top, Me.ClientRectangle.Right, Me.ClientRectangle.Bottom)
			End If
			If _bottomLine IsNot Nothing Then
				e.Graphics.DrawLine(_bottomLine, Me.ClientRectangle.Left, Me.ClientRectangle.Bottom, Me.ClientRectangle.Right, Me.ClientRectangle.Bottom)
			End If
		End If
		
		Dim ForeBrush As New System.Drawing.SolidBrush(Me.ForeColor)
		Dim DrowFormat As New System.Drawing.StringFormat
		
		' Alignment, the horizontal placement, is fixed at Center, and TextAlign chooses
		' LineAlignment, the vertical placement: Left puts the text at the bottom, Center in the
		' middle and Right at the top.
		DrowFormat.Alignment = System.Drawing.StringAlignment.Center
        If TextAlign = HorizontalAlignment.Left Then
            DrowFormat.LineAlignment = System.Drawing.StringAlignment.Far
        ElseIf TextAlign = HorizontalAlignment.Center Then '2015.6.17 中央寄せを中央に変更
            DrowFormat.LineAlignment = System.Drawing.StringAlignment.Center
        Else
            DrowFormat.LineAlignment = System.Drawing.StringAlignment.Near
        End If
		
		'2015.6.17 外国人一覧で1ドットの罫線が描画されないため、位置を(0,0)から(-1,-1)に変更
		e.Graphics.DrawString(Text, Me.Font, ForeBrush, New System.Drawing.RectangleF(-1, -1, Me.ClientSize.Width, Me.ClientSize.Height), DrowFormat)
		
		DrowFormat.Dispose()
		ForeBrush.Dispose()
	End Sub
	
End Class

Public Class CustomCheckBoxCell
    Inherits System.Windows.Forms.DataGridViewCheckBoxCell

    ' 自動で instance.ParseFormattedValue() から呼ばれる関数
    ' UserAddControl.vb の msfgcKojin 等で使用されています。
    ' UserAddControl.vb の msfgcKojin 等は、このカスタマイズになった時点でfalseに落ちても
    ' チェックをfalseにしてくれるようになった。だから、ParseFormattedValue、GetFormattedValueの関数は
    ' 今後は使用しない。
    Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As  _
     System.Windows.Forms.DataGridViewCellStyle, _
     ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, _
     ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
        'クリックされた値
        Dim val As Boolean
        ' CBool accepts Boolean values, numbers and "True"/"False" text; any other string throws
        ' InvalidCastException.
        val = CBool(formattedValue)
        ' True or False で返せば自動的に 0 or -1 に入れてくれるようになった。これを以前は返り値を "1" か "0" で返していた。
        Dim rtn As Boolean = val
        ParseFormattedValue = CheckBoItem.FromFormatted(rtn)
    End Function

    Protected Overrides Function GetFormattedValue(ByVal value As Object, _
        ByVal rowIndex As Integer, _
        ByRef cellStyle As System.Windows.Forms.DataGridViewCellStyle, _
        ByVal valueTypeConverter As System.ComponentModel.TypeConverter, _
        ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, _
        ByVal context As System.Windows.Forms.DataGridViewDataErrorContexts) As Object
        'クリックされた値
        If value Is Nothing Or value Is String.Empty Or value Is System.DBNull.Value Then ' Nothing の場合 チェックボックスはチェックなし
            Return False
        Else
            Return CBool(value)
        End If
    End Function

End Class
