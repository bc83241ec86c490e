' Holds the shared state of a Windows Forms form whose grid has check-box, combo-box and text-box
' columns, plus a search button. The controls are declared WithEvents, so event handlers elsewhere
' in the class can attach to them with Handles clauses. The constructor runs InitializeComponent,
' and Dispose releases the component container before disposing the base form. The Shared search
' structure holds one value for every instance of the form and keeps it after a form closes. With
' Option Strict Off, late binding and implicit narrowing conversions compile anywhere in this
' partial class.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports AldaZo.ClassKyuyoDB
Imports System.Data.OleDb
Imports ADODB

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets other code in the same assembly reach these columns directly, and WithEvents
    ''' keeps any Handles clause attached even when the field is reassigned.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column38 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button

    Const HOUSYU_GETUGAKU As Integer = 1000
    Private Syaho As New ClassSyakaiHoken
    Private FormLoadEnd As Boolean = False
    ''' <summary>
    ''' Starts at -1, which is below any zero-based index, until code assigns a real position.
    ''' </summary>
    Private KenkoHokenPosition As Integer = -1
    ''' <summary>
    ''' Defaults to False because it has no initializer.
    ''' </summary>
    Private JigyousyoNoError As Boolean

    Private NextRow As Integer = 0

    ''' <summary>
    ''' SanteiMonth and TekiyouMonth have no initializer and start at 0 until they are assigned.
    ''' </summary>
    Private SanteiMonth As Integer  '算定月
    Private TekiyouMonth As Integer  '適用月
    Private SanteiCount As Integer = 0  '算定者数
    Private MinMonth As Integer = 4 '適用期間開始月
    Private MaxMonth As Integer = 6 '適用期間終了月
    ''' <summary>
    ''' The array stays Nothing until it is allocated, so indexing it or reading its Length before
    ''' then throws NullReferenceException.
    ''' </summary>
    Private MergeCells() As String
    ''' <summary>
    ''' An unassigned Date holds Date.MinValue (midnight, 1 January of year 1), not Nothing.
    ''' </summary>
    Private taisyokuDate As Date
    Private taisyouNinzu As Integer = 0

    '点検者区分用
    Dim strPartKubun() As String = New String() {"対象外", "対象"}

    'Cellの内容
    Private CellDate As stCellDate

    'Sort用
    Private KyuyoSanteiGaiList As New ArrayList

    ''' <summary>
    ''' Defaults to False and stays False until code in the class sets it.
    ''' </summary>
    Private PrintAll As Boolean = False

    'comboBoxのイベントトラップ用宣言。
    Private dataGridViewComboBox As DataGridViewComboBoxEditingControl = Nothing

    '呼び出したフォームから設定された値を受け取る構造体
    Private Shared search As FormSyokuin_Search.stSearch

    ''' <summary>
    ''' Field initializers such as the Syaho instance and the month bounds run before this body, so
    ''' they are already set when InitializeComponent executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form's Dispose still runs if disposing the container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left alone; components stays Nothing if nothing was ever added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
