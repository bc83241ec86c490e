' A folder-selection dialog for locating payroll data: picking a node in ExpTree1 records the
' folder in _selectedPath, shows it in LabelFolder and lists the folder's file names in listView1.
' The Select button passes that recorded path to ClassApplication.CheckDBFolder and closes with OK
' only if the check passes. Cancel closes with Cancel. Description sets the message label.
Imports System.IO
Public Class FormFile_KyuyoDataRefer

    Public Property Description() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
            labelMessage.Text = _title
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the folder from the last tree selection. The setter does not write
    ''' _selectedPath; it only asks the tree to expand the node, so the stored path changes only
    ''' through ExpTree1_ExpTreeNodeSelected.
    ''' </summary>
    Public Property SelectedPath() As String
        Get
            Return _selectedPath
        End Get
        Set(ByVal value As String)
            ExpTree1.ExpandANode(value)
        End Set
    End Property

    Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.ShowInTaskbar = False
    End Sub

    Private _selectedPath As String = ""
    Private _title As String = ""
    Private ReadOnly kyuyoDBFiles As String() = {ClassDatabase.KYUYO, ClassDatabase.SYOKUIN, ClassDatabase.KIHON}
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub FormFile_DataRefer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    Private Sub FormFile_DataRefer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "フォルダの選択..."

        Me.listView1.View = View.Details
    End Sub

    Private Sub buttonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSelect.Click
        ' Before any tree selection, _selectedPath is still "". On failure DialogResult is not
        ' set, so the dialog stays open for another choice.
        If ClassApplication.CheckDBFolder(_selectedPath) = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else

            Dim message As String = "指定されたフォルダ内には給与データは含まれていません。" & vbCrLf & _
                                            "再度指定してください。" & vbCrLf & vbCrLf & _
                                            "指定されたフォルダ" & vbCrLf & _
                                            _selectedPath
            System.Windows.Forms.MessageBox.Show(Me, message, Me.Text, _
                                                MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    Private Sub listView1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listView1.SizeChanged
        ' The single column is created on the first resize. Its width then follows the control so
        ' it fills the view.
        If Me.listView1.Columns.Count = 0 Then Me.listView1.Columns.Add("ファイル名")
        Me.listView1.Columns(0).Width = Me.listView1.Width
    End Sub

    Private Sub ExpTree1_ExpTreeNodeSelected(ByVal SelPath As String, ByVal Item As ExpTreeLib.CShItem) Handles ExpTree1.ExpTreeNodeSelected
        ' The path is recorded before listing, so Select checks this folder even if reading its
        ' files fails.
        _selectedPath = SelPath
        Me.LabelFolder.Text = _selectedPath

        'カーソルは砂時計にする
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'ListView1にフォルダ内のファイル一覧を表示する
        Me.listView1.BeginUpdate()
        Try
            Me.listView1.Items.Clear()

            If System.IO.Directory.Exists(_selectedPath) = True Then
                Dim stFiles() As String = System.IO.Directory.GetFiles(_selectedPath)
                Dim comparer As System.StringComparer = System.StringComparer.OrdinalIgnoreCase
                ' Sorts by ordinal order ignoring case, so "b.dat" comes before "C.dat". The cast
                ' selects the generic Sort overload.
                System.Array.Sort(stFiles, CType(comparer, IComparer(Of String)))

                Dim stFile As String
                For Each stFile In stFiles

                    ' Shows bare file names only. GetFiles returns no subfolders.
                    Me.listView1.Items.Add(System.IO.Path.GetFileName(stFile))
                Next stFile

            End If

        Catch ex As UnauthorizedAccessException
            ' Folders whose contents cannot be read leave the file list empty.
        Catch ex As IOException
            ' Folders whose contents cannot be read leave the file list empty.
        Finally
            ' Runs even when an exception other than the two caught ones escapes, so the list is
            ' never left in update mode and the wait cursor is always reset.
            Me.listView1.EndUpdate()

            'カーソルを元に戻す
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

End Class
