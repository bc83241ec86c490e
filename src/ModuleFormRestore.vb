Imports System.Reflection
Imports System.Xml
Imports System.Xml.Serialization

Module ModuleFormRestore


    ' フォルダー名
    Private Const DefaultFolderName As String = "Env"

    ' XMLファイル名
    Private Const DefaultFileName As String = "WinInfo"

    ''' <summary>
    ''' Public fields and a parameterless constructor let XmlSerializer write this class. Field
    ''' names become the XML element names, so a renamed field reads back as its default from
    ''' existing files.
    ''' </summary>
    Public Class FromSizeDt
        '
        Public Left As Integer = 300
        Public Top As Integer = 300
        Public Width As Integer = 400
        Public Height As Integer = 95
        '
        Public WindowState As FormWindowState = FormWindowState.Normal
    End Class
    ''' <summary>
    ''' One instance is shared by every form, so ReadFromSize falls back to the defaults
    ''' when a form's file is missing or unreadable.
    ''' </summary>
    Public Fsdt As New FromSizeDt

    ''' <summary>
    ''' 画面サイズと最大化、最小化、標準などのウィンドウサイズを内部ファイルにsaveする
    ''' </summary>
    ''' <param name="FormName">画面名</param>
    ''' <param name="Left">左
    ''' 
    '''  </param>
    ''' <param name="Top">上</param>
    ''' <param name="Width">幅</param>
    ''' <param name="Height">高さ</param>
    ''' <param name="WindowState">状態</param>
    ''' <remarks></remarks>
    Public Sub SaveFromSize(ByVal FormName As String, ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal WindowState As System.Windows.Forms.FormWindowState)
        '
        Dim sr As IO.StreamWriter = Nothing

        Try
            Dim path As String = AppDomain.CurrentDomain.BaseDirectory
            ' One file per entry assembly and form, under Env in the base directory.
            Dim fp As String = path + DefaultFolderName + "\" + "WinInfo_" + Assembly.GetEntryAssembly().GetName().Name + "_" + FormName + ".xml"
            If IO.Directory.Exists(path + DefaultFolderName) = False Then
                IO.Directory.CreateDirectory(path + DefaultFolderName)
            End If

            Fsdt.WindowState = WindowState
            ' Bounds are taken only in the Normal state. Otherwise the bounds last saved for this
            ' form are written with the new state.
            If WindowState = FormWindowState.Normal Then
                Fsdt.Left = Left
                Fsdt.Top = Top
                Fsdt.Width = Width
                Fsdt.Height = Height
            Else
                '最大化最小化の場合はそのまま
                Dim l, t, w, h As Integer
                Dim ws As FormWindowState
                ReadFromSize(FormName, l, t, w, h, ws)
                Fsdt.WindowState = WindowState
            End If

            ' Encoding.Default is the system code page, and ReadFromSize reads with the same
            ' encoding. Errors are swallowed, so a failed save gives no notice.
            sr = New IO.StreamWriter(fp, False, System.Text.Encoding.Default)
            Dim serializer1 As New System.Xml.Serialization.XmlSerializer(GetType(FromSizeDt))
            serializer1.Serialize(sr, Fsdt)
        Catch ex As Exception
        Finally
            If Not sr Is Nothing Then sr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' 内部ファイル内の画面から画面位置情報を読み込む
    ''' </summary>
    ''' <param name="FormName">画面名</param>
    ''' <param name="Left">左</param>
    ''' <param name="Top">上</param>
    ''' <param name="Width">幅</param>
    ''' <param name="Height">高さ</param>
    ''' <param name="WindowState">状態</param>
    ''' <remarks></remarks>
    Public Sub ReadFromSize(ByVal FormName As String, ByRef Left As Integer, ByRef Top As Integer, ByRef Width As Integer, ByRef Height As Integer, ByRef WindowState As System.Windows.Forms.FormWindowState)
        Dim sr As IO.StreamReader = Nothing
        Dim fp As String
        Try
            Dim path As String = AppDomain.CurrentDomain.BaseDirectory
            fp = path + DefaultFolderName + "\" + "WinInfo_" + Assembly.GetEntryAssembly().GetName().Name + "_" + FormName + ".xml"

            sr = New IO.StreamReader(fp, System.Text.Encoding.Default)
            Dim serializer1 As New System.Xml.Serialization.XmlSerializer(GetType(FromSizeDt))
            Fsdt = CType(serializer1.Deserialize(sr), FromSizeDt)

        Catch ex As Exception
            Fsdt = New FromSizeDt
        Finally
            If Not sr Is Nothing Then sr.Close()
        End Try

        ' These are assigned even when reading failed.
        Left = Fsdt.Left
        Top = Fsdt.Top
        Width = Fsdt.Width
        Height = Fsdt.Height
        WindowState = Fsdt.WindowState

    End Sub

End Module
