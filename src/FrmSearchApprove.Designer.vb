<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSearchApprove
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents gexfind As Janus.Windows.GridEX.GridEX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Rdo2 As System.Windows.Forms.RadioButton
    Friend WithEvents Rdo1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents mccSelect As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bttFind As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSearchApprove))
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.gexfind = New Janus.Windows.GridEX.GridEX
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.bttFind = New System.Windows.Forms.Button
        Me.Rdo2 = New System.Windows.Forms.RadioButton
        Me.Rdo1 = New System.Windows.Forms.RadioButton
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.mccSelect = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.gexfind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gexfind
        '
        Me.gexfind.AlternatingColors = True
        Me.gexfind.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gexfind.BorderStyle = Janus.Windows.GridEX.BorderStyle.Sunken
        Me.gexfind.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.gexfind.ControlStyle.ControlColor = System.Drawing.Color.SteelBlue
        Me.gexfind.ControlStyle.ControlTextColor = System.Drawing.Color.WhiteSmoke
        Me.gexfind.ControlStyle.HoverBaseColor = System.Drawing.Color.Yellow
        Me.gexfind.ControlStyle.ScrollBarColor = System.Drawing.Color.LightSteelBlue
        Me.gexfind.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.gexfind.DesignTimeLayout = GridEXLayout1
        Me.gexfind.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Standard
        Me.gexfind.EmptyRows = True
        Me.gexfind.FlatBorderColor = System.Drawing.Color.Aqua
        Me.gexfind.FlatBorderInHeaders = False
        Me.gexfind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.gexfind.GridLineColor = System.Drawing.Color.Goldenrod
        Me.gexfind.GridLineStyle = Janus.Windows.GridEX.GridLineStyle.Dotted
        Me.gexfind.GroupMode = Janus.Windows.GridEX.GroupMode.Collapsed
        Me.gexfind.GroupRowFormatStyle.BackColor = System.Drawing.Color.CornflowerBlue
        Me.gexfind.HasEditorsControlStyle = True
        Me.gexfind.HeaderFormatStyle.Appearance = Janus.Windows.GridEX.Appearance.Flat
        Me.gexfind.HeaderFormatStyle.BackColor = System.Drawing.Color.LightCoral
        Me.gexfind.HeaderFormatStyle.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.gexfind.Location = New System.Drawing.Point(6, 68)
        Me.gexfind.Name = "gexfind"
        Me.gexfind.RowFormatStyle.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.gexfind.RowFormatStyle.Blend = 0.7!
        Me.gexfind.SelectedFormatStyle.Blend = 0.0!
        Me.gexfind.Size = New System.Drawing.Size(512, 292)
        Me.gexfind.TabIndex = 22
        Me.gexfind.ThemedAreas = Janus.Windows.GridEX.ThemedArea.None
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel1.Controls.Add(Me.bttFind)
        Me.Panel1.Controls.Add(Me.Rdo2)
        Me.Panel1.Controls.Add(Me.Rdo1)
        Me.Panel1.Controls.Add(Me.txtFind)
        Me.Panel1.Controls.Add(Me.mccSelect)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(6, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(512, 56)
        Me.Panel1.TabIndex = 1
        '
        'bttFind
        '
        Me.bttFind.BackColor = System.Drawing.Color.PapayaWhip
        Me.bttFind.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bttFind.Location = New System.Drawing.Point(387, 12)
        Me.bttFind.Name = "bttFind"
        Me.bttFind.Size = New System.Drawing.Size(92, 34)
        Me.bttFind.TabIndex = 4
        Me.bttFind.Text = "ค้นหา"
        Me.bttFind.UseVisualStyleBackColor = False
        '
        'Rdo2
        '
        Me.Rdo2.Checked = True
        Me.Rdo2.Location = New System.Drawing.Point(272, 32)
        Me.Rdo2.Name = "Rdo2"
        Me.Rdo2.Size = New System.Drawing.Size(80, 18)
        Me.Rdo2.TabIndex = 3
        Me.Rdo2.TabStop = True
        Me.Rdo2.Text = "ใกล้เคียง"
        '
        'Rdo1
        '
        Me.Rdo1.Location = New System.Drawing.Point(272, 3)
        Me.Rdo1.Name = "Rdo1"
        Me.Rdo1.Size = New System.Drawing.Size(109, 30)
        Me.Rdo1.TabIndex = 2
        Me.Rdo1.Text = "ตรงเงื่อนไข"
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(72, 32)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(184, 20)
        Me.txtFind.TabIndex = 1
        '
        'mccSelect
        '
        Me.mccSelect.BackColor = System.Drawing.SystemColors.Window
        Me.mccSelect.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Standard
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.mccSelect.DesignTimeLayout = GridEXLayout2
        Me.mccSelect.DisplayMember = "ColName"
        Me.mccSelect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccSelect.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccSelect.Location = New System.Drawing.Point(72, 8)
        Me.mccSelect.Name = "mccSelect"
        Me.mccSelect.Size = New System.Drawing.Size(184, 20)
        Me.mccSelect.TabIndex = 0
        Me.mccSelect.ValueMember = "ID"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "สิ่งที่ค้นหา"
        '
        'FrmSearchApprove
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(523, 364)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gexfind)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSearchApprove"
        Me.Text = "ค้นหา"
        CType(Me.gexfind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
