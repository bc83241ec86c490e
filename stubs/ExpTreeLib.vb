' Stand-in for the folder tree ExpTreeLib.ExpTree: a TreeView of the file system's folders, from the
' start folder and each drive root, filled as nodes are expanded. Selecting a node raises
' ExpTreeNodeSelected with its path.
Namespace ExpTreeLib

    ''' <summary>A folder of the tree.</summary>
    Public Class CShItem
        Public ReadOnly Path As String

        Public Sub New(ByVal path As String)
            Me.Path = path
        End Sub
    End Class

    ''' <summary>
    ''' This stub derives from TreeView itself, so TreeView members such as Nodes are on the
    ''' control; the real ExpTree is a UserControl that holds its TreeView inside.
    ''' </summary>
    Public Class ExpTree
        Inherits System.Windows.Forms.TreeView

        Public Enum StartDir
            Desktop
        End Enum

        Public Event ExpTreeNodeSelected(ByVal SelPath As String, ByVal Item As CShItem)

        Private _startDir As StartDir = StartDir.Desktop

        Public Property ShowHiddenFolders() As Boolean

        Public Sub New()
            HideSelection = False
            FillRoots()
        End Sub

        Public Property StartUpDirectory() As StartDir
            Get
                Return _startDir
            End Get
            Set(ByVal value As StartDir)
                _startDir = value
                ' The value is stored, but FillRoots never reads it, so the roots are always the
                ' desktop folder (or the user profile) and the drives; the real ExpTree roots its
                ' tree at the chosen special folder.
                FillRoots()
            End Set
        End Property

        Private Sub FillRoots()
            Nodes.Clear()
            Dim start As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            If Not System.IO.Directory.Exists(start) Then start = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
            If System.IO.Directory.Exists(start) Then Nodes.Add(FolderNode(start, start))
            For Each d As String In System.IO.Directory.GetLogicalDrives()
                Nodes.Add(FolderNode(d, d))
            Next
        End Sub

        Private Function FolderNode(ByVal text As String, ByVal path As String) As System.Windows.Forms.TreeNode
            Dim n As New System.Windows.Forms.TreeNode(text) With {.Tag = New CShItem(path)}
            n.Nodes.Add("")     ' filled when expanded
            Return n
        End Function

        Private Sub FillChildren(ByVal n As System.Windows.Forms.TreeNode)
            If n.Nodes.Count <> 1 OrElse n.Nodes(0).Tag IsNot Nothing Then Return
            n.Nodes.Clear()
            Try
                Dim dirs As String() = System.IO.Directory.GetDirectories(CType(n.Tag, CShItem).Path)
                Array.Sort(dirs, StringComparer.OrdinalIgnoreCase)
                For Each d As String In dirs
                    Dim hidden As Boolean = (New System.IO.DirectoryInfo(d).Attributes And System.IO.FileAttributes.Hidden) <> 0 _
                        OrElse System.IO.Path.GetFileName(d).StartsWith(".")
                    If ShowHiddenFolders OrElse Not hidden Then n.Nodes.Add(FolderNode(System.IO.Path.GetFileName(d), d))
                Next
            Catch ex As UnauthorizedAccessException
            Catch ex As System.IO.IOException
            End Try
        End Sub

        Protected Overrides Sub OnBeforeExpand(ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
            FillChildren(e.Node)
            MyBase.OnBeforeExpand(e)
        End Sub

        Protected Overrides Sub OnAfterSelect(ByVal e As System.Windows.Forms.TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            Dim item As CShItem = CType(e.Node.Tag, CShItem)
            RaiseEvent ExpTreeNodeSelected(item.Path, item)
        End Sub

        ''' <summary>Expands the tree down to the folder and selects it. False when no root holds it.</summary>
        Public Function ExpandANode(ByVal path As String) As Boolean
            If String.IsNullOrEmpty(path) Then Return False
            Dim full As String = System.IO.Path.GetFullPath(path).TrimEnd(System.IO.Path.DirectorySeparatorChar)
            Dim node As System.Windows.Forms.TreeNode = Nothing
            Dim level As System.Windows.Forms.TreeNodeCollection = Nodes
            Do
                Dim found As System.Windows.Forms.TreeNode = Nothing
                For Each n As System.Windows.Forms.TreeNode In level
                    Dim p As String = CType(n.Tag, CShItem).Path.TrimEnd(System.IO.Path.DirectorySeparatorChar)
                    If String.Equals(full, p, StringComparison.OrdinalIgnoreCase) OrElse _
                       full.StartsWith(p & System.IO.Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) OrElse p = "" Then
                        If found Is Nothing OrElse p.Length > CType(found.Tag, CShItem).Path.Length Then found = n
                    End If
                Next
                If found Is Nothing Then Exit Do
                node = found
                If String.Equals(CType(node.Tag, CShItem).Path.TrimEnd(System.IO.Path.DirectorySeparatorChar), full, StringComparison.OrdinalIgnoreCase) Then Exit Do
                FillChildren(node)
                node.Expand()
                level = node.Nodes
            Loop
            If node Is Nothing Then Return False
            SelectedNode = node
            Return String.Equals(CType(node.Tag, CShItem).Path.TrimEnd(System.IO.Path.DirectorySeparatorChar), full, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

End Namespace
