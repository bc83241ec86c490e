' Declares part of a Windows Forms form: text boxes for a split Jigyosyo number, postal code,
' address, telephone, owner and office names and SeiriKigou values, plus labels and grid columns.
' It also holds three parallel pairs of state, an edit-or-add mode and a nullable display ID, one
' pair each for Kenko, Kousei and Roudou.
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.CompilerServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMas_Jigyosyo
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The three TextBoxKY_JigyosyoNo boxes, suffixed 1 to 3, hold separate parts of one number.
    ''' </summary>
    Friend WithEvents TextBoxKY_JigyosyoNo_3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxKY_JigyosyoNo_2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxKY_JigyosyoNo_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPostNo As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxJigyouNushiName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTelNo As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBoxJigyousyo As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxK_SeiriKigou_3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxN_SeiriKigou_3 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Edit is the first member, so it has the value 0.
    ''' </summary>
    Private Enum enumMode
        Edit
        Add
    End Enum
    ''' <summary>
    ''' Until assigned, each of these fields is Edit, because an enum field starts at 0.
    ''' </summary>
    Dim KenkoEditMode As enumMode
    Dim KouseiEditMode As enumMode
    Dim RoudouEditMode As enumMode

    ''' <summary>
    ''' These start as Nothing, which is not the same as 0.
    ''' </summary>
    Dim KenkoDispID As Integer?
    Dim KouseiDispID As Integer?
    Dim RoudouDispID As Integer?

End Class
