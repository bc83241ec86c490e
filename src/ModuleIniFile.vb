' Reads and writes settings in coop.ini, kept in an "evtarex" subfolder of
' ClassApplication.UserFolder, using the Windows private-profile API. The constants name the
' sections and keys that callers pass in. GetiniFile creates the subfolder when it is missing and
' returns an empty string when nothing was read. PutiniFile does not create the folder and passes
' the API result straight through. Each function builds its file path once, in a Static, on its
' first call.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Runtime.InteropServices

Module ModuleIniFile

    Public Const UserFolderName As String = "evtarex"
    Public Const iniFileName As String = "coop.ini"

    '//----------------------------------------------------------------------
    '-----　[coop.ini] の構造
    '//----------------------------------------------------------------------
    Public Const SEC_DATA As String = "ENV"

    Public Const KEY_COOP_DATA As String = "COOP_DATA"
    Public Const KEY_KYUYO_DATA As String = "KYUYO_DATA"

    Public Const SEC_CSV As String = "CSV"

    Public Const KEY_KAIZEN_CSV As String = "KAIZEN"
    Public Const KEY_SYAHO_CSV As String = "SYAHO"

    Public Const SEC_SYAHO As String = "SYAHO"
    Public Const KEY_OUT_TYPE As String = "OUT_TYPE"

    Public Const KEY_KYUYO_OUT_FOLDER As String = "KYUYO_OUT_FOLDER"
    Public Const KEY_SYOYO_OUT_FOLDER As String = "SYOYO_OUT_FOLDER"
    Public Const KEY_GETUGAKU_OUT_FOLDER As String = "GETUGAKU_FOLDER"

    Public Const SEC_NENCHO_PRINT As String = "NENCHO"
    Public Const SEC_CITY_TACK As String = "CITY_TACK"   '//市町村取込をとりあえず
    Public Const KEY_MARGIN_LEFT As String = "MARGIN_LEFT"
    Public Const KEY_MARGIN_TOP As String = "MARGIN_TOP"

    Public Const SEC_TINGIN_DAICHO As String = "TINGIN"
    Public Const KEY_DAICHO_MODE As String = "DAICHO_MODE"
    Public Const KEY_KINTAI_MODE As String = "KINTAI_MODE"

    Public Const SEC_BACKUP As String = "BACKUP"
    Public Const KEY_BACKUP_FILE As String = "FILENAME"
    Public Const KEY_BACKUP_DATE As String = "DATETIME"

    Public Const SEC_PRINT As String = "PRINT"
    Public Const KEY_PRINT_SYOZOKU As String = "PRINT_SYOZOKU"
    Public Const KEY_TEIKISYOUKYU_PRINT As String = "PRINT_SEL_TEIKISYOUKYU"
    Public Const KEY_SYOUYOJOUKIN_PRINT As String = "PRINT_SEL_SYOUYOJOUKIN"

    Public Const SEC_KINTAI As String = "KINTAI"
    Public Const KEY_ITEM_DISPLAY As String = "ITEM_DISPLAY"

    Public Const SEC_SYOKUIN As String = "SYOKUIN"
    Public Const KEY_ZENNEN_TAISYOKU As String = "ZENNEN_TAISYOKU_VIEW"

    Public Function GetiniFile(ByVal lpszSection As String, _
                               ByVal lpszKey As String, ByVal Optional Defaults As String = "") As String

        ' Static is initialised only on the first call, so a later change to
        ' ClassApplication.UserFolder does not reach this function.
        Static DATA_FILE As String = ClassApplication.UserFolder + "\" + UserFolderName + "\" + iniFileName

        Dim lpszBuf As String = ""
        ' Values longer than the 254 characters that fit before the terminating null come back
        ' truncated.
        Dim Buffer As String = Space(255)
        Dim size As Integer, rc As Integer, Spos As Integer
        size = Len(Buffer)

        ' CreateDirectory does nothing if the folder already exists, and any failure is ignored so
        ' the read still goes ahead and can fall back to Defaults.
        If Not File.Exists(ClassApplication.UserFolder + "\" + UserFolderName) Then
            Try
                System.IO.Directory.CreateDirectory(ClassApplication.UserFolder + "\" + UserFolderName)
            Catch ex As Exception
            End Try
        End If

        ' rc is the count of characters copied, not counting the null; a missing key copies
        ' Defaults, so rc is zero only when both the value and Defaults are empty.
        rc = GetPrivateProfileString(lpszSection, lpszKey, Defaults, Buffer, size, DATA_FILE)
        If rc Then

            ' Cuts the padded buffer at the first null, e.g. value "10" gives "10" plus a null,
            ' InStr returns 3, and Left keeps 2 characters.
            lpszBuf = Microsoft.VisualBasic.Left(Buffer, _
                        InStr(Buffer, vbNullChar) - 1)

        Else
            lpszBuf = ""
        End If
        Return lpszBuf
    End Function

    Public Function PutiniFile(ByVal lpszSection As String, _
                               ByVal lpszKey As String, _
                               ByVal rbuff As String) As Integer
        Static DATA_FILE As String = ClassApplication.UserFolder + "\" + UserFolderName + "\" + iniFileName
        Dim rc As Integer
        ' The API returns nonzero on success and zero on failure; a missing folder is not created
        ' here.
        rc = WritePrivateProfileString(lpszSection, lpszKey, rbuff, DATA_FILE)
        Return rc
    End Function

End Module
