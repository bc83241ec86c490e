' Keeps application-wide Shared state, such as the processing year and month and a selected
' stNiniKintai, which any caller can read or overwrite. It also offers small helpers.
' CheckDBFolder checks a data folder before use, and GetMdiClient finds a form's MDI client area.
Option Strict On
Imports System.Windows.Forms.Form

Public Class ClassApplication

    Public Shared SyoriYear As Integer
    Public Shared SyoriMonth As Integer
    Public Shared KyuyoJigyousyoName As String
    Public Shared SelectNiniKintai As stNiniKintai

    ''' <summary>
    ''' Returns True only when all three files named by ClassDatabase.KYUYO, SYOKUIN and KIHON exist
    ''' in the folder. It returns False at the first missing file.
    ''' </summary>
    Public Shared Function CheckDBFolder(ByVal DataFolder As String) As Boolean
        If IO.File.Exists(DataFolder & "\" & ClassDatabase.KYUYO) = False Then
            Return False
        End If
        If IO.File.Exists(DataFolder & "\" & ClassDatabase.SYOKUIN) = False Then
            Return False
        End If
        If IO.File.Exists(DataFolder & "\" & ClassDatabase.KIHON) = False Then
            Return False
        End If
        Return True
    End Function

    'ユーザーのアプリケーションデータフォルダを返す
    Public Shared ReadOnly Property UserFolder() As String
        Get
            Return System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        End Get
    End Property

    ''' <summary>
    ''' Scans only the form's direct Controls and returns the first MdiClient, or Nothing if there
    ''' is none.
    ''' </summary>
    Public Shared Function GetMdiClient(ByVal f As Form) As MdiClient
		For Each c As Control In f.Controls
			If TypeOf c Is MdiClient Then
				Return CType(c, MdiClient)
			End If
		Next
		Return Nothing
	End Function

	Public Enum enumMeisaiItemType
		''' <summary>
		''' 給与項目(実数)
		''' </summary>
		KYUYO = 1
		''' <summary>
		''' 賞与項目
		''' </summary>
		SYOYO = 2
		''' <summary>
		''' 月毎変更用
		''' </summary>
		GETUGAKU_HENKOU = 3
		''' <summary>
		''' 算定基礎用
		''' </summary>
		SANTEI_KISO = 4
		''' <summary>
		''' マスタ給与項目
		''' </summary>
		KYUYO_MASTER = 5
	End Enum

	Public Structure stNiniKintai
		Public ID As Integer
		Public Name As String
		Public Tansyuku As String
		Public Sub New(_id As Integer, _name As String, _tansyuku As String)
			ID = _id
			Name = _name
			Tansyuku = _tansyuku
		End Sub
	End Structure

	Public Enum enumDB_SELECT
		NOW_YEAR
		ONE_YEAR
		TWO_YEAR
		MAX_YEAR
	End Enum

	Public Enum enumDB_CLASS
		KIHON
		SYOKUIN
		KYUYO
	End Enum
End Class
