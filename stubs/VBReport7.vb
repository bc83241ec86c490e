' Stand-in for the Excel report engine AdvanceSoftware.VBReport7 (XlsReport and its viewer control),
' called members only. It renders nothing and reads no .XLT template: it keeps, in order, each
' page's sheet name and every named cell that the code fills (name, offsets, value and attributes),
' and hands them as its Document to the ViewerControl, which lists them.
Namespace AdvanceSoftware.VBReport7

    ' The code compares every page step with one of these four names as "the success value".
    Public Enum ErrorNo
        NoError = 0
        OK = 0
        None = 0
        Success = 0
    End Enum

    Public Enum BorderStyle
        None = 0
        Thin = 1
        Medium = &H7000000
        xlDouble = 6
    End Enum

    Public Enum xlColor
        Black = &H70000008
        White = 2
        Red = 3
        Green = 4
        xlColor16 = 16
    End Enum

    Public Enum FontULine
        [Single] = 1
    End Enum

    Public Enum HorizontalAlignment
        Left = 1
        Center = 2
        Right = 3
        Far = 4
        DistributedJustified = 5
    End Enum

    Public Enum VerticalAlignment
        Top = 1
        Center = 2
    End Enum

    Public Enum PageCenter
        None = 0
    End Enum

    Public Enum xlsShapeType
        DoubleQuestion = 50
    End Enum

    ''' <summary>Lists each page of a report Document: its sheet name, then its cells (name, offset, value).</summary>
    Public Class ViewerControl
        Inherits System.Windows.Forms.ListView

        Private _document As Xls.XlsDocument

        Public Sub New()
            View = System.Windows.Forms.View.Details
            FullRowSelect = True
            Columns.Add("ページ", 160)
            Columns.Add("セル", 160)
            Columns.Add("位置", 60)
            Columns.Add("値", 300)
        End Sub

        Public Shadows Sub Clear()
            _document = Nothing
            Items.Clear()
        End Sub

        Public Property Document() As Xls.XlsDocument
            Get
                Return _document
            End Get
            Set(ByVal value As Xls.XlsDocument)
                _document = value
                Items.Clear()
                If value Is Nothing Then Return
                BeginUpdate()
                For i As Integer = 0 To value.Pages.Count - 1
                    Dim pg As Xls.XlsDocumentPage = value.Pages(i)
                    Items.Add(New System.Windows.Forms.ListViewItem(New String() {(i + 1).ToString & ": " & pg.SheetName, "", "", ""}))
                    For Each c As Xls.XlsCell In pg.Cells
                        Items.Add(New System.Windows.Forms.ListViewItem(New String() {"", c.Name, c.X & "," & c.Y, c.Text}))
                    Next
                Next
                EndUpdate()
            End Set
        End Property
    End Class

End Namespace

Namespace AdvanceSoftware.VBReport7.Xls

    ''' <summary>What a report run filled: its pages in order.</summary>
    Public Class XlsDocument
        Public ReadOnly Pages As New List(Of XlsDocumentPage)
    End Class

    Public Class XlsDocumentPage
        Public SheetName As String
        Public Range As String
        Public ReadOnly Cells As New List(Of XlsCell)
        Friend ReadOnly Index As New Dictionary(Of String, XlsCell)

        ''' <summary>The cell filled under this name and offset, or Nothing.</summary>
        Public Function Find(ByVal name As String, Optional ByVal x As Integer = 0, Optional ByVal y As Integer = 0) As XlsCell
            Dim c As XlsCell = Nothing
            Index.TryGetValue(name & "|" & x & "|" & y, c)
            Return c
        End Function
    End Class

    Public Class XlsReport
        Implements IDisposable

        Private _document As New XlsDocument
        Friend CurrentPage As XlsDocumentPage
        Private ReadOnly _report As XlsReportControl
        Private ReadOnly _page As XlsPage

        Public Property FileName() As String
        Public Property ExcelMode() As Boolean

        Public Sub New()
            _report = New XlsReportControl(Me)
            _page = New XlsPage(Me)
        End Sub

        Public ReadOnly Property Report() As XlsReportControl
            Get
                Return _report
            End Get
        End Property

        Public ReadOnly Property Page() As XlsPage
            Get
                Return _page
            End Get
        End Property

        Public ReadOnly Property Document() As XlsDocument
            Get
                Return _document
            End Get
        End Property

        Public ReadOnly Property ErrorNo() As ErrorNo
            Get
                Return ErrorNo.NoError
            End Get
        End Property

        Public ReadOnly Property ErrorMessage() As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>The cell under this name (a named cell or an A1 range) and offset on the open page;
        ''' the same name and offset give the same cell. With no open page the cell is kept nowhere.</summary>
        Public Function Cell(ByVal name As String, Optional ByVal x As Integer = 0, Optional ByVal y As Integer = 0) As XlsCell
            If CurrentPage Is Nothing Then Return New XlsCell(name, x, y)
            Dim c As XlsCell = CurrentPage.Find(name, x, y)
            If c Is Nothing Then
                c = New XlsCell(name, x, y)
                CurrentPage.Cells.Add(c)
                CurrentPage.Index.Add(name & "|" & x & "|" & y, c)
            End If
            Return c
        End Function

        Friend Sub Restart()
            _document = New XlsDocument
            CurrentPage = Nothing
        End Sub

        Friend Sub OpenPage(ByVal sheet As String, ByVal range As String)
            CurrentPage = New XlsDocumentPage With {.SheetName = sheet, .Range = range}
            _document.Pages.Add(CurrentPage)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            CurrentPage = Nothing
        End Sub
    End Class

    Public Class XlsReportControl
        Private ReadOnly _owner As XlsReport

        Friend Sub New(ByVal owner As XlsReport)
            _owner = owner
        End Sub

        Public Sub Start()
            _owner.Restart()
        End Sub

        ' The output file of the real engine; nothing is written here.
        Public Sub File()
        End Sub

        Public Sub [End]()
            _owner.CurrentPage = Nothing
        End Sub
    End Class

    Public Class XlsPage
        Private ReadOnly _owner As XlsReport
        Private ReadOnly _attr As New XlsPageAttr

        Friend Sub New(ByVal owner As XlsReport)
            _owner = owner
        End Sub

        Public ReadOnly Property Attr() As XlsPageAttr
            Get
                Return _attr
            End Get
        End Property

        Public ReadOnly Property TotalCount() As Integer
            Get
                Return _owner.Document.Pages.Count
            End Get
        End Property

        ''' <summary>Opens a new page of the template sheet (range: the sheet's page range).</summary>
        Public Sub Start(ByVal sheet As String, ByVal range As String)
            _owner.OpenPage(sheet, range)
        End Sub

        ''' <summary>Closes the open page; with none open it does nothing.</summary>
        Public Sub [End]()
            _owner.CurrentPage = Nothing
        End Sub

        ''' <summary>Goes on to a new page of the same sheet.</summary>
        Public Sub [Next](ByVal newPage As Boolean)
            Dim pg As XlsDocumentPage = _owner.CurrentPage
            If pg IsNot Nothing AndAlso newPage Then _owner.OpenPage(pg.SheetName, pg.Range)
        End Sub

        ' Repeats the template's block of rows; the stand-in keeps cells by offset, so nothing to do.
        Public Sub Repeat(ByVal count As Integer)
        End Sub
    End Class

    Public Class XlsPageAttr
        Public Property Center() As PageCenter
        Public MarginValues As Integer() = New Integer(5) {}

        Public Sub Margin(ByVal left As Integer, ByVal right As Integer, ByVal top As Integer, ByVal bottom As Integer, ByVal header As Integer, ByVal footer As Integer)
            MarginValues = New Integer() {left, right, top, bottom, header, footer}
        End Sub
    End Class

    Public Class XlsCell
        Public ReadOnly Name As String
        Public ReadOnly X As Integer
        Public ReadOnly Y As Integer
        Public Property Value() As Object
        Private ReadOnly _attr As New XlsCellAttr
        Private ReadOnly _drawing As New XlsDrawing

        Friend Sub New(ByVal name As String, ByVal x As Integer, ByVal y As Integer)
            Me.Name = name
            Me.X = x
            Me.Y = y
        End Sub

        Public ReadOnly Property Attr() As XlsCellAttr
            Get
                Return _attr
            End Get
        End Property

        Public ReadOnly Property Drawing() As XlsDrawing
            Get
                Return _drawing
            End Get
        End Property

        ''' <summary>The value as the sheet shows it: through Attr.Format when one is set on a number.</summary>
        Public ReadOnly Property Text() As String
            Get
                If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
                If Not String.IsNullOrEmpty(_attr.Format) AndAlso IsNumeric(Value) AndAlso Not TypeOf Value Is String AndAlso Not TypeOf Value Is Char Then
                    Return Microsoft.VisualBasic.Format(Value, _attr.Format)
                End If
                Return Value.ToString
            End Get
        End Property
    End Class

    Public Class XlsCellAttr
        Public Property Format() As String
        Public Property FontColor() As xlColor
        Public Property BackColor() As xlColor
        Public Property FontULine() As FontULine
        Public Property HorizontalAlignment() As HorizontalAlignment
        Public Property VerticalAlignment() As VerticalAlignment
        ''' <summary>The borders set, by side: Top, Bottom, Left, Right.</summary>
        Public ReadOnly Lines As New Dictionary(Of String, BorderStyle)

        Public Sub LineTop(ByVal style As BorderStyle, ByVal color As xlColor)
            Lines("Top") = style
        End Sub

        Public Sub LineBottom(ByVal style As BorderStyle, ByVal color As xlColor)
            Lines("Bottom") = style
        End Sub

        Public Sub LineLeft(ByVal style As BorderStyle, ByVal color As xlColor)
            Lines("Left") = style
        End Sub

        Public Sub LineRight(ByVal style As BorderStyle, ByVal color As xlColor)
            Lines("Right") = style
        End Sub
    End Class

    Public Class XlsDrawing
        Public Property ShapeNoFill() As Boolean
        ''' <summary>The shapes drawn on the cell: type and x1, y1, x2, y2.</summary>
        Public ReadOnly Shapes As New List(Of Object())

        Public Sub AddShape(ByVal type As xlsShapeType, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
            Shapes.Add(New Object() {type, x1, y1, x2, y2})
        End Sub
    End Class

End Namespace
