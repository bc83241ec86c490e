Imports System.Diagnostics

''' <summary>
''' Shared test setup: a temporary folder holding a fresh linkage database (made from
''' src/Schema/AldaZo.sql) and the sample payroll year folders 2022-2024 (stubs/payroll) beside it.
''' </summary>
Public Module TestData

    Private _template As String
    Private _root As String

    ''' <summary>This run's temporary folder, removed when the test process ends.</summary>
    Private Function RunFolder() As String
        If _root Is Nothing Then
            _root = Path.Combine(Path.GetTempPath(), "aldazo-tests-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(_root)
            AddHandler AppDomain.CurrentDomain.DomainUnload, AddressOf RemoveRunFolder
            AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf RemoveRunFolder
        End If
        Return _root
    End Function

    Private Sub RemoveRunFolder(ByVal sender As Object, ByVal e As EventArgs)
        If Directory.Exists(_root) Then Directory.Delete(_root, True)
    End Sub

    ''' <summary>The repository root, found upwards from the test binaries.</summary>
    Public Function RepoRoot() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(dir, "src", "AldaZo.vbproj"))
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return dir
    End Function

    Private Sub Run(ByVal command As String)
        Dim p As Process = Process.Start(New ProcessStartInfo("bash", "-c """ & command & """") With {.UseShellExecute = False})
        p.WaitForExit()
        If p.ExitCode <> 0 Then Throw New Exception("failed: " & command)
    End Sub

    ''' <summary>
    ''' A new temporary folder with COOP.MDB and the year folders (copied from one made per run).
    ''' </summary>
    Public Function NewDataFolder() As String
        If _template Is Nothing Then
            Dim t As String = Path.Combine(RunFolder(), "template")
            Directory.CreateDirectory(t)
            Dim root As String = RepoRoot()
            Run("sqlite3 -bail '" & Path.Combine(t, ClassDatabase.DB_NAME) & "' < '" & Path.Combine(root, "src", "Schema", "AldaZo.sql") & "'")
            Run("bash '" & Path.Combine(root, "stubs", "payroll", "make_years.sh") & "' '" & t & "'")
            _template = t
        End If
        Dim folder As String = Path.Combine(RunFolder(), Guid.NewGuid().ToString("N"))
        Run("cp -r '" & _template & "' '" & folder & "'")
        Return folder
    End Function

    ''' <summary>
    ''' Opens a fresh copy the way FormMain starts: the linkage database, its upgrade, the three
    ''' payroll years, the processing month and the staff import. Returns the data folder.
    ''' </summary>
    Public Function OpenSample() As String
        Dim folder As String = NewDataFolder()
        ClassDatabase.Connection(Path.Combine(folder, ClassDatabase.DB_NAME))
        ModuleDatabaseVersionUp.CoopVersionUp(ClassDatabase.DB)
        ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.NOW_YEAR, Path.Combine(folder, "2024"))
        ClassShare.GetSyoriYearMonth()
        ClassDatabase.ImportKihon()
        ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.ONE_YEAR, Path.Combine(folder, "2023"))
        ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.TWO_YEAR, Path.Combine(folder, "2022"))
        Return folder
    End Function

    ''' <summary>The first value of a query on the linkage database.</summary>
    Public Function Scalar(ByVal sql As String) As Object
        Dim rs As New ADODB.Recordset
        rs.Open(sql, ClassDatabase.DB)
        Try
            Return If(rs.EOF, Nothing, rs.Fields(0).Value)
        Finally
            rs.Close()
        End Try
    End Function

End Module
