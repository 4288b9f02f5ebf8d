Partial Class frmApproveToPerson
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents mcc_PersonID5 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PersonID4 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mcc_PersonID6 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPMK3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPMK2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPMK1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPMK6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPMK5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPMK4 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnImportExcel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txt_norrarix_engin As System.Windows.Forms.TextBox
    Friend WithEvents lbl_norrarix_engin As System.Windows.Forms.Label
    Friend WithEvents mcc_ViewPersonID1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_ViewPersonID5 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_ViewPersonID4 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_ViewPersonID3 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_ViewPersonID2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chkFenlador As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
