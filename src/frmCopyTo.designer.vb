<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopyTo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCopyTo))
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton
        Me.ToolStripMenuItemLeave = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemOt = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemTimeInout = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemWelfare = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemAllowance = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemTranning = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuAllegro = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuFenlador = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCost = New System.Windows.Forms.ToolStripMenuItem
        Me.gexTree = New Janus.Windows.GridEX.GridEX
        Me.ToolStripMenuItemIncome = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1.SuspendLayout()
        CType(Me.gexTree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.[System]
        Me.Cancel_Button.Location = New System.Drawing.Point(385, 423)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(82, 35)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "ปิด"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(479, 25)
        Me.ToolStrip1.TabIndex = 289
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemLeave, Me.ToolStripMenuItemOt, Me.ToolStripMenuItemTimeInout, Me.ToolStripMenuItemWelfare, Me.ToolStripMenuItemAllowance, Me.ToolStripMenuItemTranning, Me.ToolStripMenuAllegro, Me.ToolStripMenuFenlador, Me.ToolStripMenuItemCost, Me.ToolStripMenuItemIncome})
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(153, 22)
        Me.ToolStripSplitButton1.Text = "Copy รายการที่เลือกไปยัง"
        '
        'ToolStripMenuItemLeave
        '
        Me.ToolStripMenuItemLeave.Image = CType(resources.GetObject("ToolStripMenuItemLeave.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemLeave.Name = "ToolStripMenuItemLeave"
        Me.ToolStripMenuItemLeave.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItemLeave.Text = "อนุมัติใบลา"
        '
        'ToolStripMenuItemOt
        '
        Me.ToolStripMenuItemOt.Image = CType(resources.GetObject("ToolStripMenuItemOt.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemOt.Name = "ToolStripMenuItemOt"
        Me.ToolStripMenuItemOt.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItemOt.Text = "อนุมัติการขอ OT"
        '
        'ToolStripMenuItemTimeInout
        '
        Me.ToolStripMenuItemTimeInout.Image = CType(resources.GetObject("ToolStripMenuItemTimeInout.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemTimeInout.Name = "ToolStripMenuItemTimeInout"
        Me.ToolStripMenuItemTimeInout.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItemTimeInout.Text = "อนุมัติลงเวลาทำงาน"
        '
        'ToolStripMenuItemWelfare
        '
        Me.ToolStripMenuItemWelfare.Image = CType(resources.GetObject("ToolStripMenuItemWelfare.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemWelfare.Name = "ToolStripMenuItemWelfare"
        Me.ToolStripMenuItemWelfare.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItemWelfare.Text = "อนุมัติสวัสดิการ"
        '
        'ToolStripMenuItemAllowance
        '
        Me.ToolStripMenuItemAllowance.Image = CType(resources.GetObject("ToolStripMenuItemAllowance.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemAllowance.Name = "ToolStripMenuItemAllowance"
        Me.ToolStripMenuItemAllowance.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItemAllowance.Text = "อนุมัติสวัสดิการค่าพาหนะและค่าเบี้ยเลี้ยง"
        '
        'ToolStripMenuItemTranning
        '
        Me.ToolStripMenuItemTranning.Image = CType(resources.GetObject("ToolStripMenuItemTranning.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemTranning.Name = "ToolStripMenuItemTranning"
        Me.ToolStripMenuItemTranning.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItemTranning.Text = "อนุมัติการขออบรม (Tranning)"
        '
        'ToolStripMenuAllegro
        '
        Me.ToolStripMenuAllegro.Image = CType(resources.GetObject("ToolStripMenuAllegro.Image"), System.Drawing.Image)
        Me.ToolStripMenuAllegro.Name = "ToolStripMenuAllegro"
        Me.ToolStripMenuAllegro.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuAllegro.Text = "อนุมัติประมวลผล (web) Allegro"
        '
        'ToolStripMenuFenlador
        '
        Me.ToolStripMenuFenlador.Image = CType(resources.GetObject("ToolStripMenuFenlador.Image"), System.Drawing.Image)
        Me.ToolStripMenuFenlador.Name = "ToolStripMenuFenlador"
        Me.ToolStripMenuFenlador.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuFenlador.Text = "อนุมัติใบขอรถ (web) Fenlador"
        '
        'ToolStripMenuItemCost
        '
        Me.ToolStripMenuItemCost.Image = CType(resources.GetObject("ToolStripMenuItemCost.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemCost.Name = "ToolStripMenuItemCost"
        Me.ToolStripMenuItemCost.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItemCost.Text = "อนุมัติการเบิกค่าใช้จ่าย (Outsource)"
        '
        'gexTree
        '
        Me.gexTree.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Ivory
        Me.gexTree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexTree.BackColor = System.Drawing.Color.Honeydew
        Me.gexTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.gexTree.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.gexTree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.gexTree.GridLines = Janus.Windows.GridEX.GridLines.Horizontal
        Me.gexTree.GroupByBoxVisible = False
        Me.gexTree.GroupMode = Janus.Windows.GridEX.GroupMode.Collapsed
        Me.gexTree.GroupRowFormatStyle.BackColor = System.Drawing.Color.LightBlue
        GridEXLayout1.IsCurrentLayout = True
        GridEXLayout1.Key = "test"
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.gexTree.Layouts.AddRange(New Janus.Windows.GridEX.GridEXLayout() {GridEXLayout1})
        Me.gexTree.Location = New System.Drawing.Point(0, 28)
        Me.gexTree.Name = "gexTree"
        Me.gexTree.NewRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.gexTree.RecordNavigatorText = " | "
        Me.gexTree.RowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.gexTree.RowFormatStyle.BackColorGradient = System.Drawing.Color.White
        Me.gexTree.Size = New System.Drawing.Size(479, 387)
        Me.gexTree.TabIndex = 291
        '
        'ToolStripMenuItemIncome
        '
        Me.ToolStripMenuItemIncome.Image = CType(resources.GetObject("ToolStripMenuItemIncome.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemIncome.Name = "ToolStripMenuItemIncome"
        Me.ToolStripMenuItemIncome.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItemIncome.Text = "อนุมัติรายการได้/รายการหัก (Web)"
        '
        'frmCopyTo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(479, 462)
        Me.Controls.Add(Me.gexTree)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCopyTo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Copy To"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.gexTree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItemLeave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTimeInout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemWelfare As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAllowance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTranning As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gexTree As Janus.Windows.GridEX.GridEX
    Friend WithEvents ToolStripMenuAllegro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuFenlador As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemIncome As System.Windows.Forms.ToolStripMenuItem
End Class
