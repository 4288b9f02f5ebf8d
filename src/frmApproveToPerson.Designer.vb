Partial Public Class frmApproveToPerson
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ButtonBarGroup8 As Janus.Windows.ButtonBar.ButtonBarGroup
        Dim gexLayout15 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApproveToPerson))
        Dim gexLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout16 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout17 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout18 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout19 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout20 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout21 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout22 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout23 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout24 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout25 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim gexLayout26 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        ButtonBarGroup8 = New Janus.Windows.ButtonBar.ButtonBarGroup
        Me.ButtonBarContainerControl1 = New Janus.Windows.ButtonBar.ButtonBarContainerControl
        Me.gexTree = New Janus.Windows.GridEX.GridEX
        Me.img = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgView = New System.Windows.Forms.ImageList(Me.components)
        Me.tlbMenubar = New Tiger.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.Sta_showcode = New System.Windows.Forms.StatusBarPanel
        Me.sta_status = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.Sta_showrecord = New System.Windows.Forms.StatusBarPanel
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.gexLeaveForm = New Janus.Windows.GridEX.GridEX
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkFenlador = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.mcc_ViewPersonID5 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_ViewPersonID4 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_ViewPersonID3 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_ViewPersonID2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_ViewPersonID1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.txt_norrarix_engin = New System.Windows.Forms.TextBox
        Me.lbl_norrarix_engin = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.btnImportExcel = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.txtPMK6 = New System.Windows.Forms.TextBox
        Me.txtPMK5 = New System.Windows.Forms.TextBox
        Me.txtPMK4 = New System.Windows.Forms.TextBox
        Me.txtPMK3 = New System.Windows.Forms.TextBox
        Me.txtPMK2 = New System.Windows.Forms.TextBox
        Me.txtPMK1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.mcc_PersonID5 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PersonID3 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PersonID2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PersonID6 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PersonID4 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mcc_PersonID1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.btn_select = New System.Windows.Forms.Button
        Me.txt_groupcode = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbl_groupcode = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbl_personid1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lbl_personid2 = New System.Windows.Forms.Label
        Me.lbl_personid3 = New System.Windows.Forms.Label
        Me.lbl_remark = New System.Windows.Forms.Label
        Me.txt_remark = New System.Windows.Forms.TextBox
        Me.mcc_approveotgroup = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.ButtonBar1 = New Janus.Windows.ButtonBar.ButtonBar
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.Label6 = New System.Windows.Forms.Label
        Me.ButtonBarContainerControl1.SuspendLayout()
        CType(Me.gexTree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sta_showcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sta_status, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sta_showrecord, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpGradientPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.gexLeaveForm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonBar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonBarContainerControl1
        '
        Me.ButtonBarContainerControl1.Controls.Add(Me.gexTree)
        Me.ButtonBarContainerControl1.Location = New System.Drawing.Point(2, 24)
        Me.ButtonBarContainerControl1.Name = "ButtonBarContainerControl1"
        Me.ButtonBarContainerControl1.Size = New System.Drawing.Size(180, 421)
        Me.ButtonBarContainerControl1.TabIndex = 3
        '
        'gexTree
        '
        Me.gexTree.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.gexTree.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Ivory
        Me.gexTree.BackColor = System.Drawing.Color.Honeydew
        Me.gexTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.gexTree.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.gexTree.ExternalImageList = Me.img
        Me.gexTree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.gexTree.GridLines = Janus.Windows.GridEX.GridLines.Both
        Me.gexTree.GroupByBoxVisible = False
        Me.gexTree.GroupMode = Janus.Windows.GridEX.GroupMode.Collapsed
        Me.gexTree.GroupRowFormatStyle.BackColor = System.Drawing.Color.LightBlue
        gexLayout15.IsCurrentLayout = True
        gexLayout15.Key = "test"
        gexLayout15.LayoutString = resources.GetString("GridEXLayout15.LayoutString")
        Me.gexTree.Layouts.AddRange(New Janus.Windows.GridEX.GridEXLayout() {gexLayout15})
        Me.gexTree.Location = New System.Drawing.Point(14, 33)
        Me.gexTree.Name = "gexTree"
        Me.gexTree.NewRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.gexTree.RecordNavigatorText = " | "
        Me.gexTree.RowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.gexTree.RowFormatStyle.BackColorGradient = System.Drawing.Color.White
        Me.gexTree.Size = New System.Drawing.Size(152, 298)
        Me.gexTree.TabIndex = 3
        '
        'img
        '
        Me.img.ImageStream = CType(resources.GetObject("img.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img.TransparentColor = System.Drawing.Color.Transparent
        Me.img.Images.SetKeyName(0, "")
        Me.img.Images.SetKeyName(1, "")
        Me.img.Images.SetKeyName(2, "")
        Me.img.Images.SetKeyName(3, "")
        Me.img.Images.SetKeyName(4, "")
        Me.img.Images.SetKeyName(5, "")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        Me.ImageList1.Images.SetKeyName(12, "")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        '
        'ImgView
        '
        Me.ImgView.ImageStream = CType(resources.GetObject("ImgView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgView.Images.SetKeyName(0, "")
        Me.ImgView.Images.SetKeyName(1, "")
        Me.ImgView.Images.SetKeyName(2, "")
        Me.ImgView.Images.SetKeyName(3, "")
        Me.ImgView.Images.SetKeyName(4, "")
        Me.ImgView.Images.SetKeyName(5, "")
        '
        'tlbMenubar
        '
        Me.tlbMenubar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13})
        Me.tlbMenubar.ButtonSize = New System.Drawing.Size(36, 49)
        Me.tlbMenubar.DisFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tlbMenubar.DisFontColor = System.Drawing.Color.Red
        Me.tlbMenubar.DropDownArrows = True
        Me.tlbMenubar.EndColor = System.Drawing.Color.LightSkyBlue
        Me.tlbMenubar.FontColor = System.Drawing.Color.Black
        Me.tlbMenubar.Form = Nothing
        Me.tlbMenubar.Gradient = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.tlbMenubar.ImageList = Me.ImageList1
        Me.tlbMenubar.Location = New System.Drawing.Point(0, 0)
        Me.tlbMenubar.Name = "tlbMenubar"
        Me.tlbMenubar.OverBorderColor = System.Drawing.Color.RosyBrown
        Me.tlbMenubar.OverBorderCurve = CType(15, Byte)
        Me.tlbMenubar.OverBorderSize = CType(1, Byte)
        Me.tlbMenubar.OverEndColor = System.Drawing.Color.DarkGreen
        Me.tlbMenubar.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tlbMenubar.OverFontColor = System.Drawing.Color.Red
        Me.tlbMenubar.OverGradient = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.tlbMenubar.OverStartColor = System.Drawing.Color.White
        Me.tlbMenubar.SepEndColor = System.Drawing.Color.DarkBlue
        Me.tlbMenubar.SepSize = CType(3, Byte)
        Me.tlbMenubar.SepStartColor = System.Drawing.Color.White
        Me.tlbMenubar.ShowToolTips = True
        Me.tlbMenubar.Size = New System.Drawing.Size(976, 53)
        Me.tlbMenubar.StartColor = System.Drawing.Color.White
        Me.tlbMenubar.TabIndex = 0
        Me.tlbMenubar.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Tag = "1"
        Me.ToolBarButton1.Text = " เพิ่ม"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Tag = "2"
        Me.ToolBarButton2.Text = "แก้ไข"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Tag = "3"
        Me.ToolBarButton3.Text = "   ลบ"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Tag = "4"
        Me.ToolBarButton4.Text = "บันทึก"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 4
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Tag = "5"
        Me.ToolBarButton5.Text = "ยกเลิก"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 5
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Tag = "6"
        Me.ToolBarButton6.Text = "  แรก"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.ImageIndex = 6
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Tag = "7"
        Me.ToolBarButton7.Text = "  ก่อน"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 7
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Tag = "8"
        Me.ToolBarButton8.Text = " ต่อไป"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 8
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Tag = "9"
        Me.ToolBarButton9.Text = "สุดท้าย"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 9
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Tag = "10"
        Me.ToolBarButton10.Text = " ค้นหา"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Tag = "11"
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Tag = "12"
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.ImageIndex = 12
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Tag = "13"
        Me.ToolBarButton13.Text = "   ออก"
        '
        'Sta_showcode
        '
        Me.Sta_showcode.Name = "Sta_showcode"
        Me.Sta_showcode.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.Sta_showcode.Width = 150
        '
        'sta_status
        '
        Me.sta_status.Name = "sta_status"
        Me.sta_status.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        '
        'StatusBarPanel4
        '
        Me.StatusBarPanel4.Icon = CType(resources.GetObject("StatusBarPanel4.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel4.Name = "StatusBarPanel4"
        Me.StatusBarPanel4.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.StatusBarPanel4.Width = 30
        '
        'Sta_showrecord
        '
        Me.Sta_showrecord.Name = "Sta_showrecord"
        Me.Sta_showrecord.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.Sta_showrecord.Width = 300
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.Panel1)
        Me.XpGradientPanel1.Controls.Add(Me.Splitter1)
        Me.XpGradientPanel1.Controls.Add(Me.ButtonBar1)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.LightSkyBlue
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 53)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(976, 447)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 33
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.gexLeaveForm)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(189, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(787, 447)
        Me.Panel1.TabIndex = 21
        '
        'gexLeaveForm
        '
        Me.gexLeaveForm.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.gexLeaveForm.AlternatingRowFormatStyle.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.gexLeaveForm.ColumnAutoResize = True
        Me.gexLeaveForm.Cursor = System.Windows.Forms.Cursors.Default
        gexLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.gexLeaveForm.DesignTimeLayout = gexLayout1
        Me.gexLeaveForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gexLeaveForm.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.gexLeaveForm.EmptyRows = True
        Me.gexLeaveForm.ExternalImageList = Me.ImgView
        Me.gexLeaveForm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.gexLeaveForm.GridLineColor = System.Drawing.Color.Goldenrod
        Me.gexLeaveForm.GridLineStyle = Janus.Windows.GridEX.GridLineStyle.Dotted
        Me.gexLeaveForm.GroupByBoxVisible = False
        Me.gexLeaveForm.Location = New System.Drawing.Point(0, 176)
        Me.gexLeaveForm.Name = "gexLeaveForm"
        Me.gexLeaveForm.RecordNavigator = True
        Me.gexLeaveForm.RowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.gexLeaveForm.RowFormatStyle.Blend = 0.7!
        Me.gexLeaveForm.Size = New System.Drawing.Size(787, 271)
        Me.gexLeaveForm.TabIndex = 31
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.chkFenlador)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.mcc_ViewPersonID5)
        Me.Panel2.Controls.Add(Me.mcc_ViewPersonID4)
        Me.Panel2.Controls.Add(Me.mcc_ViewPersonID3)
        Me.Panel2.Controls.Add(Me.mcc_ViewPersonID2)
        Me.Panel2.Controls.Add(Me.mcc_ViewPersonID1)
        Me.Panel2.Controls.Add(Me.txt_norrarix_engin)
        Me.Panel2.Controls.Add(Me.lbl_norrarix_engin)
        Me.Panel2.Controls.Add(Me.LinkLabel1)
        Me.Panel2.Controls.Add(Me.btnImportExcel)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.ComboBox1)
        Me.Panel2.Controls.Add(Me.txtPMK6)
        Me.Panel2.Controls.Add(Me.txtPMK5)
        Me.Panel2.Controls.Add(Me.txtPMK4)
        Me.Panel2.Controls.Add(Me.txtPMK3)
        Me.Panel2.Controls.Add(Me.txtPMK2)
        Me.Panel2.Controls.Add(Me.txtPMK1)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.CheckBox2)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.mcc_PersonID5)
        Me.Panel2.Controls.Add(Me.mcc_PersonID3)
        Me.Panel2.Controls.Add(Me.mcc_PersonID2)
        Me.Panel2.Controls.Add(Me.mcc_PersonID6)
        Me.Panel2.Controls.Add(Me.mcc_PersonID4)
        Me.Panel2.Controls.Add(Me.mcc_PersonID1)
        Me.Panel2.Controls.Add(Me.btn_select)
        Me.Panel2.Controls.Add(Me.txt_groupcode)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.lbl_groupcode)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.lbl_personid1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lbl_personid2)
        Me.Panel2.Controls.Add(Me.lbl_personid3)
        Me.Panel2.Controls.Add(Me.lbl_remark)
        Me.Panel2.Controls.Add(Me.txt_remark)
        Me.Panel2.Controls.Add(Me.mcc_approveotgroup)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(787, 176)
        Me.Panel2.TabIndex = 20
        '
        'chkFenlador
        '
        Me.chkFenlador.Location = New System.Drawing.Point(540, 100)
        Me.chkFenlador.Name = "chkFenlador"
        Me.chkFenlador.Size = New System.Drawing.Size(184, 16)
        Me.chkFenlador.TabIndex = 298
        Me.chkFenlador.Text = "ไม่ส่ง E-mail หาผู้อนุมัติ"
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.Color.Red
        Me.Button2.Location = New System.Drawing.Point(5, 144)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(102, 26)
        Me.Button2.TabIndex = 297
        Me.Button2.Text = "ลบรายการด้านล่าง"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(589, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 16)
        Me.Label5.TabIndex = 296
        Me.Label5.Text = "ผู้มีสิทธิเห็น1-5"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mcc_ViewPersonID5
        '
        Me.mcc_ViewPersonID5.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_ViewPersonID5.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.mcc_ViewPersonID5.DesignTimeLayout = gexLayout2
        Me.mcc_ViewPersonID5.DisplayMember = "PersonCode"
        Me.mcc_ViewPersonID5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_ViewPersonID5.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_ViewPersonID5.Location = New System.Drawing.Point(669, 106)
        Me.mcc_ViewPersonID5.Name = "mcc_ViewPersonID5"
        Me.mcc_ViewPersonID5.Size = New System.Drawing.Size(180, 20)
        Me.mcc_ViewPersonID5.TabIndex = 295
        Me.mcc_ViewPersonID5.Tag = "viewpersonid5"
        Me.mcc_ViewPersonID5.ValueMember = "PersonID"
        '
        'mcc_ViewPersonID4
        '
        Me.mcc_ViewPersonID4.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_ViewPersonID4.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout16.LayoutString = resources.GetString("GridEXLayout16.LayoutString")
        Me.mcc_ViewPersonID4.DesignTimeLayout = gexLayout16
        Me.mcc_ViewPersonID4.DisplayMember = "PersonCode"
        Me.mcc_ViewPersonID4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_ViewPersonID4.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_ViewPersonID4.Location = New System.Drawing.Point(669, 81)
        Me.mcc_ViewPersonID4.Name = "mcc_ViewPersonID4"
        Me.mcc_ViewPersonID4.Size = New System.Drawing.Size(180, 20)
        Me.mcc_ViewPersonID4.TabIndex = 294
        Me.mcc_ViewPersonID4.Tag = "viewpersonid4"
        Me.mcc_ViewPersonID4.ValueMember = "PersonID"
        '
        'mcc_ViewPersonID3
        '
        Me.mcc_ViewPersonID3.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_ViewPersonID3.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout17.LayoutString = resources.GetString("GridEXLayout17.LayoutString")
        Me.mcc_ViewPersonID3.DesignTimeLayout = gexLayout17
        Me.mcc_ViewPersonID3.DisplayMember = "PersonCode"
        Me.mcc_ViewPersonID3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_ViewPersonID3.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_ViewPersonID3.Location = New System.Drawing.Point(669, 56)
        Me.mcc_ViewPersonID3.Name = "mcc_ViewPersonID3"
        Me.mcc_ViewPersonID3.Size = New System.Drawing.Size(180, 20)
        Me.mcc_ViewPersonID3.TabIndex = 293
        Me.mcc_ViewPersonID3.Tag = "viewpersonid3"
        Me.mcc_ViewPersonID3.ValueMember = "PersonID"
        '
        'mcc_ViewPersonID2
        '
        Me.mcc_ViewPersonID2.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_ViewPersonID2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout18.LayoutString = resources.GetString("GridEXLayout18.LayoutString")
        Me.mcc_ViewPersonID2.DesignTimeLayout = gexLayout18
        Me.mcc_ViewPersonID2.DisplayMember = "PersonCode"
        Me.mcc_ViewPersonID2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_ViewPersonID2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_ViewPersonID2.Location = New System.Drawing.Point(669, 31)
        Me.mcc_ViewPersonID2.Name = "mcc_ViewPersonID2"
        Me.mcc_ViewPersonID2.Size = New System.Drawing.Size(180, 20)
        Me.mcc_ViewPersonID2.TabIndex = 292
        Me.mcc_ViewPersonID2.Tag = "viewpersonid2"
        Me.mcc_ViewPersonID2.ValueMember = "PersonID"
        '
        'mcc_ViewPersonID1
        '
        Me.mcc_ViewPersonID1.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_ViewPersonID1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout19.LayoutString = resources.GetString("GridEXLayout19.LayoutString")
        Me.mcc_ViewPersonID1.DesignTimeLayout = gexLayout19
        Me.mcc_ViewPersonID1.DisplayMember = "PersonCode"
        Me.mcc_ViewPersonID1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_ViewPersonID1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_ViewPersonID1.Location = New System.Drawing.Point(669, 7)
        Me.mcc_ViewPersonID1.Name = "mcc_ViewPersonID1"
        Me.mcc_ViewPersonID1.Size = New System.Drawing.Size(180, 20)
        Me.mcc_ViewPersonID1.TabIndex = 291
        Me.mcc_ViewPersonID1.Tag = "viewpersonid1"
        Me.mcc_ViewPersonID1.ValueMember = "PersonID"
        '
        'txt_norrarix_engin
        '
        Me.txt_norrarix_engin.Location = New System.Drawing.Point(580, 145)
        Me.txt_norrarix_engin.Name = "txt_norrarix_engin"
        Me.txt_norrarix_engin.Size = New System.Drawing.Size(270, 20)
        Me.txt_norrarix_engin.TabIndex = 290
        Me.txt_norrarix_engin.Tag = "Email_NorrarixEngine"
        '
        'lbl_norrarix_engin
        '
        Me.lbl_norrarix_engin.AutoSize = True
        Me.lbl_norrarix_engin.Location = New System.Drawing.Point(582, 125)
        Me.lbl_norrarix_engin.Name = "lbl_norrarix_engin"
        Me.lbl_norrarix_engin.Size = New System.Drawing.Size(176, 13)
        Me.lbl_norrarix_engin.TabIndex = 289
        Me.lbl_norrarix_engin.Text = "E-Mail แจ้งเตือนถึงผู้อนุมัติ (เพิ่มเอง)"
        Me.lbl_norrarix_engin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(501, 152)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(72, 13)
        Me.LinkLabel1.TabIndex = 288
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "ตัวอย่าง Excel"
        '
        'btnImportExcel
        '
        Me.btnImportExcel.Location = New System.Drawing.Point(392, 144)
        Me.btnImportExcel.Name = "btnImportExcel"
        Me.btnImportExcel.Size = New System.Drawing.Size(102, 26)
        Me.btnImportExcel.TabIndex = 287
        Me.btnImportExcel.Text = "Import จาก Excel"
        Me.btnImportExcel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(295, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 16)
        Me.Label4.TabIndex = 286
        Me.Label4.Text = "หยุดประเพณี"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.ComboBox1.Location = New System.Drawing.Point(364, 78)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(38, 21)
        Me.ComboBox1.TabIndex = 71
        Me.ComboBox1.Tag = "JALTELIXApproveCaseLeaveSunday"
        Me.ComboBox1.Visible = False
        '
        'txtPMK6
        '
        Me.txtPMK6.Location = New System.Drawing.Point(373, 56)
        Me.txtPMK6.Name = "txtPMK6"
        Me.txtPMK6.Size = New System.Drawing.Size(24, 20)
        Me.txtPMK6.TabIndex = 69
        Me.txtPMK6.Tag = ""
        Me.txtPMK6.Visible = False
        '
        'txtPMK5
        '
        Me.txtPMK5.Location = New System.Drawing.Point(373, 32)
        Me.txtPMK5.Name = "txtPMK5"
        Me.txtPMK5.Size = New System.Drawing.Size(24, 20)
        Me.txtPMK5.TabIndex = 59
        Me.txtPMK5.Tag = ""
        Me.txtPMK5.Visible = False
        '
        'txtPMK4
        '
        Me.txtPMK4.Location = New System.Drawing.Point(373, 8)
        Me.txtPMK4.Name = "txtPMK4"
        Me.txtPMK4.Size = New System.Drawing.Size(24, 20)
        Me.txtPMK4.TabIndex = 49
        Me.txtPMK4.Tag = ""
        Me.txtPMK4.Visible = False
        '
        'txtPMK3
        '
        Me.txtPMK3.Location = New System.Drawing.Point(88, 79)
        Me.txtPMK3.Name = "txtPMK3"
        Me.txtPMK3.Size = New System.Drawing.Size(24, 20)
        Me.txtPMK3.TabIndex = 39
        Me.txtPMK3.Tag = ""
        Me.txtPMK3.Visible = False
        '
        'txtPMK2
        '
        Me.txtPMK2.Location = New System.Drawing.Point(88, 55)
        Me.txtPMK2.Name = "txtPMK2"
        Me.txtPMK2.Size = New System.Drawing.Size(24, 20)
        Me.txtPMK2.TabIndex = 29
        Me.txtPMK2.Tag = ""
        Me.txtPMK2.Visible = False
        '
        'txtPMK1
        '
        Me.txtPMK1.Location = New System.Drawing.Point(88, 32)
        Me.txtPMK1.Name = "txtPMK1"
        Me.txtPMK1.Size = New System.Drawing.Size(24, 20)
        Me.txtPMK1.TabIndex = 19
        Me.txtPMK1.Tag = ""
        Me.txtPMK1.Visible = False
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(500, 118)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 26)
        Me.Button1.TabIndex = 120
        Me.Button1.Text = "Copy To"
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(404, 102)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(184, 16)
        Me.CheckBox2.TabIndex = 100
        Me.CheckBox2.Text = "ตั้งค่าอนุมัติ ข้ามบริษัท"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(404, 79)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(171, 17)
        Me.CheckBox1.TabIndex = 90
        Me.CheckBox1.Text = "ฝ่ายบุคคลต้องอนุมัติ ครั้งสุดท้าย"
        '
        'mcc_PersonID5
        '
        Me.mcc_PersonID5.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_PersonID5.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout20.LayoutString = resources.GetString("GridEXLayout20.LayoutString")
        Me.mcc_PersonID5.DesignTimeLayout = gexLayout20
        Me.mcc_PersonID5.DisplayMember = "PersonCode"
        Me.mcc_PersonID5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PersonID5.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_PersonID5.Location = New System.Drawing.Point(397, 32)
        Me.mcc_PersonID5.Name = "mcc_PersonID5"
        Me.mcc_PersonID5.Size = New System.Drawing.Size(180, 20)
        Me.mcc_PersonID5.TabIndex = 60
        Me.mcc_PersonID5.Tag = "personid5"
        Me.mcc_PersonID5.ValueMember = "PersonID"
        '
        'mcc_PersonID3
        '
        Me.mcc_PersonID3.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_PersonID3.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout21.LayoutString = resources.GetString("GridEXLayout21.LayoutString")
        Me.mcc_PersonID3.DesignTimeLayout = gexLayout21
        Me.mcc_PersonID3.DisplayMember = "PersonCode"
        Me.mcc_PersonID3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PersonID3.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_PersonID3.Location = New System.Drawing.Point(112, 79)
        Me.mcc_PersonID3.Name = "mcc_PersonID3"
        Me.mcc_PersonID3.Size = New System.Drawing.Size(180, 20)
        Me.mcc_PersonID3.TabIndex = 40
        Me.mcc_PersonID3.Tag = "personid3"
        Me.mcc_PersonID3.ValueMember = "PersonID"
        '
        'mcc_PersonID2
        '
        Me.mcc_PersonID2.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_PersonID2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout22.LayoutString = resources.GetString("GridEXLayout22.LayoutString")
        Me.mcc_PersonID2.DesignTimeLayout = gexLayout22
        Me.mcc_PersonID2.DisplayMember = "PersonCode"
        Me.mcc_PersonID2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PersonID2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_PersonID2.Location = New System.Drawing.Point(112, 55)
        Me.mcc_PersonID2.Name = "mcc_PersonID2"
        Me.mcc_PersonID2.Size = New System.Drawing.Size(180, 20)
        Me.mcc_PersonID2.TabIndex = 30
        Me.mcc_PersonID2.Tag = "personid2"
        Me.mcc_PersonID2.ValueMember = "PersonID"
        '
        'mcc_PersonID6
        '
        Me.mcc_PersonID6.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_PersonID6.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout23.LayoutString = resources.GetString("GridEXLayout23.LayoutString")
        Me.mcc_PersonID6.DesignTimeLayout = gexLayout23
        Me.mcc_PersonID6.DisplayMember = "PersonCode"
        Me.mcc_PersonID6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PersonID6.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_PersonID6.Location = New System.Drawing.Point(397, 56)
        Me.mcc_PersonID6.Name = "mcc_PersonID6"
        Me.mcc_PersonID6.Size = New System.Drawing.Size(180, 20)
        Me.mcc_PersonID6.TabIndex = 70
        Me.mcc_PersonID6.Tag = "personid6"
        Me.mcc_PersonID6.ValueMember = "PersonID"
        '
        'mcc_PersonID4
        '
        Me.mcc_PersonID4.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_PersonID4.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout24.LayoutString = resources.GetString("GridEXLayout24.LayoutString")
        Me.mcc_PersonID4.DesignTimeLayout = gexLayout24
        Me.mcc_PersonID4.DisplayMember = "PersonCode"
        Me.mcc_PersonID4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PersonID4.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_PersonID4.Location = New System.Drawing.Point(397, 8)
        Me.mcc_PersonID4.Name = "mcc_PersonID4"
        Me.mcc_PersonID4.Size = New System.Drawing.Size(180, 20)
        Me.mcc_PersonID4.TabIndex = 50
        Me.mcc_PersonID4.Tag = "personid4"
        Me.mcc_PersonID4.ValueMember = "PersonID"
        '
        'mcc_PersonID1
        '
        Me.mcc_PersonID1.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_PersonID1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout25.LayoutString = resources.GetString("GridEXLayout25.LayoutString")
        Me.mcc_PersonID1.DesignTimeLayout = gexLayout25
        Me.mcc_PersonID1.DisplayMember = "PersonCode"
        Me.mcc_PersonID1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_PersonID1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_PersonID1.Location = New System.Drawing.Point(112, 32)
        Me.mcc_PersonID1.Name = "mcc_PersonID1"
        Me.mcc_PersonID1.Size = New System.Drawing.Size(180, 20)
        Me.mcc_PersonID1.TabIndex = 20
        Me.mcc_PersonID1.Tag = "personid1"
        Me.mcc_PersonID1.ValueMember = "PersonID"
        '
        'btn_select
        '
        Me.btn_select.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_select.Location = New System.Drawing.Point(392, 118)
        Me.btn_select.Name = "btn_select"
        Me.btn_select.Size = New System.Drawing.Size(102, 26)
        Me.btn_select.TabIndex = 110
        Me.btn_select.Text = "เลือก"
        '
        'txt_groupcode
        '
        Me.txt_groupcode.Location = New System.Drawing.Point(112, 8)
        Me.txt_groupcode.Name = "txt_groupcode"
        Me.txt_groupcode.Size = New System.Drawing.Size(180, 20)
        Me.txt_groupcode.TabIndex = 10
        Me.txt_groupcode.Tag = "groupcode"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(298, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 16)
        Me.Label3.TabIndex = 284
        Me.Label3.Text = "ผู้อนุมัติคนที่ 6"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_groupcode
        '
        Me.lbl_groupcode.Location = New System.Drawing.Point(8, 8)
        Me.lbl_groupcode.Name = "lbl_groupcode"
        Me.lbl_groupcode.Size = New System.Drawing.Size(104, 16)
        Me.lbl_groupcode.TabIndex = 280
        Me.lbl_groupcode.Text = "รหัสกลุ่มการอนุมัติ"
        Me.lbl_groupcode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(298, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 284
        Me.Label1.Text = "ผู้อนุมัติคนที่ 4"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_personid1
        '
        Me.lbl_personid1.Location = New System.Drawing.Point(8, 32)
        Me.lbl_personid1.Name = "lbl_personid1"
        Me.lbl_personid1.Size = New System.Drawing.Size(96, 16)
        Me.lbl_personid1.TabIndex = 284
        Me.lbl_personid1.Text = "ผู้อนุมัติคนที่ 1"
        Me.lbl_personid1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(298, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 284
        Me.Label2.Text = "ผู้อนุมัติคนที่ 5"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_personid2
        '
        Me.lbl_personid2.Location = New System.Drawing.Point(8, 55)
        Me.lbl_personid2.Name = "lbl_personid2"
        Me.lbl_personid2.Size = New System.Drawing.Size(96, 16)
        Me.lbl_personid2.TabIndex = 284
        Me.lbl_personid2.Text = "ผู้อนุมัติคนที่ 2"
        Me.lbl_personid2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_personid3
        '
        Me.lbl_personid3.Location = New System.Drawing.Point(8, 79)
        Me.lbl_personid3.Name = "lbl_personid3"
        Me.lbl_personid3.Size = New System.Drawing.Size(96, 16)
        Me.lbl_personid3.TabIndex = 284
        Me.lbl_personid3.Text = "ผู้อนุมัติคนที่ 3"
        Me.lbl_personid3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_remark
        '
        Me.lbl_remark.Location = New System.Drawing.Point(8, 101)
        Me.lbl_remark.Name = "lbl_remark"
        Me.lbl_remark.Size = New System.Drawing.Size(64, 16)
        Me.lbl_remark.TabIndex = 284
        Me.lbl_remark.Text = "หมายเหตุ"
        '
        'txt_remark
        '
        Me.txt_remark.Location = New System.Drawing.Point(112, 102)
        Me.txt_remark.Multiline = True
        Me.txt_remark.Name = "txt_remark"
        Me.txt_remark.Size = New System.Drawing.Size(272, 68)
        Me.txt_remark.TabIndex = 80
        Me.txt_remark.Tag = "remark"
        '
        'mcc_approveotgroup
        '
        Me.mcc_approveotgroup.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_approveotgroup.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        gexLayout26.LayoutString = resources.GetString("GridEXLayout26.LayoutString")
        Me.mcc_approveotgroup.DesignTimeLayout = gexLayout26
        Me.mcc_approveotgroup.DisplayMember = "name"
        Me.mcc_approveotgroup.Enabled = False
        Me.mcc_approveotgroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_approveotgroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_approveotgroup.Location = New System.Drawing.Point(11, 120)
        Me.mcc_approveotgroup.Name = "mcc_approveotgroup"
        Me.mcc_approveotgroup.Size = New System.Drawing.Size(80, 20)
        Me.mcc_approveotgroup.TabIndex = 70
        Me.mcc_approveotgroup.Tag = ""
        Me.mcc_approveotgroup.ValueMember = "id"
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.Azure
        Me.Splitter1.Location = New System.Drawing.Point(184, 0)
        Me.Splitter1.MinExtra = 15
        Me.Splitter1.MinSize = 15
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 447)
        Me.Splitter1.TabIndex = 20
        Me.Splitter1.TabStop = False
        '
        'ButtonBar1
        '
        Me.ButtonBar1.Controls.Add(Me.ButtonBarContainerControl1)
        Me.ButtonBar1.Dock = System.Windows.Forms.DockStyle.Left
        ButtonBarGroup8.Container = True
        ButtonBarGroup8.ContainerControl = Me.ButtonBarContainerControl1
        ButtonBarGroup8.Key = "Group1"
        ButtonBarGroup8.Text = "กลุ่มการอนุมัติ"
        Me.ButtonBar1.Groups.AddRange(New Janus.Windows.ButtonBar.ButtonBarGroup() {ButtonBarGroup8})
        Me.ButtonBar1.Location = New System.Drawing.Point(0, 0)
        Me.ButtonBar1.Name = "ButtonBar1"
        Me.ButtonBar1.Size = New System.Drawing.Size(184, 447)
        Me.ButtonBar1.TabIndex = 10
        Me.ButtonBar1.Text = "ButtonBar1"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "xls|*.xls*"
        Me.OpenFileDialog1.FilterIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(589, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 299
        Me.Label6.Text = "HR สมศรี"
        '
        'frmApproveToPerson
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(976, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Controls.Add(Me.tlbMenubar)
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel4, Me.Sta_showcode, Me.Sta_showrecord, Me.sta_status})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Name = "StatusBar1"
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmApproveToPerson"
        Me.Text = "ตั้งค่ากลุ่มการอนุมัติ"
        Me.ButtonBarContainerControl1.ResumeLayout(False)
        CType(Me.gexTree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sta_showcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sta_status, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sta_showrecord, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.gexLeaveForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBar1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
