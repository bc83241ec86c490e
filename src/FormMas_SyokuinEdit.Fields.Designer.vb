Partial Class FormMas_SyokuinEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxSyokuinID As AldaZo.TextBoxEnabled
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTaisyokuDate As AldaZo.TextBoxEnabled
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSyusyokuDate As AldaZo.TextBoxEnabled
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxHaizoku As AldaZo.TextBoxEnabled
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSyozoku As AldaZo.TextBoxEnabled
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As AldaZo.TextBoxEnabled
    Friend WithEvents TextBoxKounenGetugaku As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBoxKenpoGetugaku As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBoxNenkinSousituDate As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBoxNenkinSyutokuDate As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSeiriNo As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxNenkinNo As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSaiyouDate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBoxJuminZei7 As AldaZo.TextBoxEnabled
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBoxJuminZei6 As AldaZo.TextBoxEnabled
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFuyoDays As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBoxYukyuKurikosi As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBoxYukyuFuyo As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBoxJoukinKanzan As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxBusyo As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents PanelShikaku As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxShikaku_5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShikaku_3 As System.Windows.Forms.CheckBox

End Class
