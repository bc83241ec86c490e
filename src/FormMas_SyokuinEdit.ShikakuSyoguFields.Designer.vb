Partial Class FormMas_SyokuinEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBoxShikaku_1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TextBoxShikakuSyutoku_6 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBoxShikakuSyutoku_4 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TextBoxShikakuSyutoku_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TextBoxShikakuSyutoku_5 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBoxShikakuSyutoku_3 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBoxShikakuSyutoku_1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxShikaku_6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShikaku_4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShikaku_2 As System.Windows.Forms.CheckBox
    Friend WithEvents PanelSyoguKaizen As System.Windows.Forms.Panel
    Friend WithEvents PanelSyoguKaizenGrid As System.Windows.Forms.Panel
    Friend WithEvents PanelHijoukin As System.Windows.Forms.Panel
    Friend WithEvents LabelHijoukin As System.Windows.Forms.Label
    Friend WithEvents PanelJoukin As System.Windows.Forms.Panel
    Friend WithEvents LabelJoukin As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TextBoxHoukyu_1 As System.Windows.Forms.TextBox
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxBiko As System.Windows.Forms.TextBox
    Friend WithEvents LabelBikou As System.Windows.Forms.Label
    Private WithEvents ButtonOk As System.Windows.Forms.Button
    Private WithEvents ButtonCancel As System.Windows.Forms.Button

    Friend WithEvents gridHijoukin_2 As DataGridViewEx
    Friend WithEvents gridHijoukin_1 As DataGridViewEx
    Friend WithEvents gridJoukin_2 As DataGridViewEx
    Friend WithEvents gridJoukin_1 As DataGridViewEx
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBoxKaiteiMonth As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TextBoxHoukyu_3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxHoukyu_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label

    Friend WithEvents ComboBoxJuminZeiNoufu As System.Windows.Forms.ComboBox
End Class
