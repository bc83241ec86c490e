''' <summary>
''' 給与台帳フォーム
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMas_SyokuinEdit
    Inherits System.Windows.Forms.Form

    'Form1 はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposal of the components container sits in Try so that MyBase.Dispose in Finally still
        ' runs and releases the form's window even if that call throws.
        Try
            ' The container is released only on an explicit Dispose call (disposing True) and only
            ' when it was created; on the finalizer path, managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles clauses attach to each control here, and
    ''' reassigning one of these fields moves those handler bindings to the new object.
    ''' </summary>
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSyokuinKubun As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents LabelSyoriNendo As System.Windows.Forms.Label
    ''' <summary>
    ''' Text column fields for a DataGridView; each is Nothing until an instance is assigned to it.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents TextBoxKenpoToukyu As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents TextBoxKounenTopukyu As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxHoukyu As System.Windows.Forms.ComboBox

    ''' <summary>報酬から下げる額の単位[円]</summary>
    Private Const HOUSYU_GETUGAKU As Integer = 1000

    ''' <summary>上限テキストボックスに入る上限値</summary>
    Public Const SYOUYO_MONTHS_SYOUSU As Integer = 1000    ' [月数]上限値:a.aa

    ''' <summary>
    ''' InitializeComponent must run first so that the WithEvents controls exist before any code
    ''' uses them. Field initializers have already run by this point, so Shikaku holds six elements
    ''' (indexes 0 to 5) and Houkyu holds three text box slots (0 to 2), each still Nothing until
    ''' assigned.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>処理対象の年度</summary>
    Private SyoriNendo As Integer

    ''' <summary>保険資格管理構造体</summary>
    Private Shikaku(5) As stShikaku

    ''' <summary>報酬入力欄へのアクセス簡易</summary>
    Private Houkyu(2) As System.Windows.Forms.TextBox

    ''' <summary>入力チェック処理に使われる文字列</summary>
    Private InputData As String = ""

    ''' <summary>住民税徴収方法が３ヶ月の場合、何セット目が入力されているのか</summary>
    Private JuminzeiField As ClassShare.stJuminzeiField

    ''' <summary>このウィンドウを出現させた親ウィンドウ</summary>
    Private _parentForm As System.Windows.Forms.Form
End Class
