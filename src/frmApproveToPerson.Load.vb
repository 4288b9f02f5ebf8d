' Sets up the approver-group form for the edition (Ck_TypeProgram_Eco), the customer case
' (Sys.TypeCaseProcess) and the approval kind held in m_OtLeave, and wires up the few actions that
' run after it. The load handler runs in order: layout and visibility rules, building the search
' dialog, loading navigation and data, binding Panel2, reading the user's add/edit/delete rights
' and the company's HR-override flags, then extra per-case tweaks. The select button adds people
' chosen in frmSetApprove to TAM_ApprovecmbShow, skipping duplicates. The copy button opens
' frmCopyTo on the same navigation table with the current group pre-checked. Option Compare Text
' makes every string test here case-insensitive, so m_OtLeave = "OT" also matches "ot".
Option Compare Text

Partial Class frmApproveToPerson
    Inherits System.Windows.Forms.Form

    Private Sub frmApproveToPerson_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any edition other than 1 gets the alternate colour scheme and loses approvers 3 to 6 in
        ' both the grid columns and the edit panel, leaving at most two approver rows.
        If Ck_TypeProgram_Eco <> 1 Then
            tlbMenubar.EndColor = Color.FromArgb(235, 192, 231)
            tlbMenubar.OverEndColor = Color.FromArgb(194, 62, 182)
            tlbMenubar.OverFontColor = Color.Black
            XpGradientPanel1.StartColor = Color.White
            XpGradientPanel1.EndColor = Color.FromArgb(235, 192, 231)
            XpGradientPanel1.Refresh()

            gexTree.BackColor = Color.WhiteSmoke
            gexTree.RowFormatStyle.BackColor = Color.FromArgb(255, 192, 255)
            Splitter1.BackColor = Color.FromArgb(194, 62, 182)

            gexTree.RootTable.Columns("personid3").Visible = False
            gexTree.RootTable.Columns("personid4").Visible = False
            gexTree.RootTable.Columns("personid5").Visible = False
            gexTree.RootTable.Columns("personid6").Visible = False
            mcc_PersonID4.Visible = False
            mcc_PersonID5.Visible = False
            mcc_PersonID6.Visible = False
            Label1.Visible = False
            Label2.Visible = False

            Label3.Visible = False

        End If
        ' Edition 3 also hides approvers 2 and 3, so every control below them moves up by one
        ' 48-pixel row and Panel2 shrinks by the same 48 pixels to keep the gap closed.
        If Ck_TypeProgram_Eco = 3 Then
            lbl_personid2.Visible = False
            mcc_PersonID2.Visible = False
            lbl_personid3.Visible = False
            mcc_PersonID3.Visible = False

            ' The remark takes the row of the second approver, wherever the form's scaling put it.
            lbl_remark.Location = lbl_personid2.Location
            txt_remark.Location = mcc_PersonID2.Location

            CheckBox1.Location = New Point(CheckBox1.Location.X, CheckBox1.Location.Y - 48)
            CheckBox2.Location = New Point(CheckBox2.Location.X, CheckBox2.Location.Y - 48)
            btn_select.Location = New Point(btn_select.Location.X, btn_select.Location.Y - 48)
            Button1.Location = New Point(Button1.Location.X, Button1.Location.Y - 48)
            btnImportExcel.Location = New Point(btnImportExcel.Location.X, btnImportExcel.Location.Y - 48)
            LinkLabel1.Location = New Point(LinkLabel1.Location.X, LinkLabel1.Location.Y - 48)
            mcc_approveotgroup.Location = New Point(mcc_approveotgroup.Location.X, mcc_approveotgroup.Location.Y - 48)
            Button2.Location = New Point(Button2.Location.X, Button2.Location.Y - 48)


            Panel2.Size = New Size(Panel2.Size.Width, Panel2.Size.Height - 48)

        End If
        ' This comes after the edition blocks on purpose, so that cydaren_50 shows approver 3
        ' again even when an edition rule has just hidden it.
        If TypeCaseProcessชุดเล็ก = E_TigerTypeCase.cydaren_50 Then
            lbl_personid3.Visible = True
            mcc_PersonID3.Visible = True
            gexTree.RootTable.Columns("personid3").Visible = True

        End If
        ' The extra email box is shown only for case 136 on OT. In every other case it is hidden
        ' and its Tag is emptied, although the training check below may show it again.
        If Sys.TypeCaseProcess = TypeCaseProcess.คูโบต้าเอ็นจิ้น_136 AndAlso m_OtLeave = "ot" Then
            lbl_norrarix_engin.Visible = True
            txt_norrarix_engin.Visible = True
        Else
            lbl_norrarix_engin.Visible = False
            txt_norrarix_engin.Visible = False
            txt_norrarix_engin.Tag = ""
        End If

        If m_OtLeave = "trainning" Then
            ' For training, any row in tn_icom with icom 'AOT' sets IsAOT and reuses the same
            ' email box. The box moves to the top of the panel (y 8 and 31) and gets the tag
            ' "AOT_2" and a first-approver caption.
            da_Table.GetDataset(ds_Table, "select * from tn_icom where icom = 'AOT'", "AOT")
            If ds_Table.Tables("aot").Rows.Count > 0 Then
                IsAOT = True
                lbl_norrarix_engin.Visible = True
                txt_norrarix_engin.Visible = True

                lbl_norrarix_engin.Location = New Point(lbl_norrarix_engin.Location.X, 8)
                txt_norrarix_engin.Location = New Point(txt_norrarix_engin.Location.X, 31)
                txt_norrarix_engin.Tag = "AOT_2"
                lbl_norrarix_engin.Text = "Email แจ้งเตือนเพิ่มเติมจากผู้อนุมัติคนที่ 1 (250 ตัวอักษร)"

            End If

        End If


        ' Hidden by default and shown only for case 233 when the kind is ot, leave or timeinout.
        chkFenlador.Visible = False
        If Sys.TypeCaseProcess = TypeCaseProcess.โคเบลโก้_233 Then
            If m_OtLeave = "ot" OrElse m_OtLeave = "leave" OrElse m_OtLeave = "timeinout" Then
                chkFenlador.Visible = True
            End If
        End If


        If Sys.TypeCaseProcess = TypeCaseProcess.F_and_N_51 Then
            If m_OtLeave = "leave" Then
                Label3.Text = "Acknowledge"
            End If
        End If
        ' The search dialog is built and loaded here, before the iCmb check. With iCmb = 0 the
        ' handler stops right after this, so language, navigation, data, bindings and rights are
        ' never set up.
        frmFind = New FrmSearchApprove(m_CompanyID)
        frmFind.Focus()
        frmFind.m_OtLeave = m_OtLeave
        frmFind.iCmb = iCmb
        frmFind.LoadSelect()
        frmFind.StartPosition = FormStartPosition.CenterParent

        If iCmb = 0 Then
            Exit Sub
        End If

        Call LoadLang()
        Call LoadNavigation()

        ' pos_na is taken before LoadData, but its PositionChanged handler is attached only after
        ' LoadData. Position moves made during the first load therefore do not run
        ' PosNa_PositionChanged.
        pos_na = CType(BindingContext(ds_Navigation, "navigation"), CurrencyManager)
        Call _SetGrdNavigation()

        LoadData()
        AddHandler pos_na.PositionChanged, AddressOf PosNa_PositionChanged

        pos_da = CType(BindingContext(ds_DataLoad, "TAM_Approvegroup"), CurrencyManager)

        ' The view-person tags are settled here, and for case 283 OT the first two get
        ' "viewpersonid1" and "viewpersonid2", all before SetDataBindings runs over Panel2.
        If m_OtLeave <> "allegro" Then
            mcc_ViewPersonID1.Tag = ""
            mcc_ViewPersonID2.Tag = ""
            mcc_ViewPersonID3.Tag = ""
            mcc_ViewPersonID4.Tag = ""
            mcc_ViewPersonID5.Tag = ""
        End If

        If Sys.TypeCaseProcess = TypeCaseProcess.คิมเบอร์ลี่ย์_คล๊าค_ประเทศไทยจำกัด_283 Then
            If m_OtLeave = "ot" Then
                mcc_ViewPersonID1.Tag = "viewpersonid1"
                mcc_ViewPersonID2.Tag = "viewpersonid2"
            End If
        End If


        Call loadDataSelect()
        Call SetDataBindings("TAM_Approvegroup", New Object() {Panel2})
        ' Mono's binding parses a box's text whenever the box loses the focus, changed or not, and
        ' keeps the focus while the text will not parse; a blank Sunday box is no value.
        AddHandler ComboBox1.DataBindings("text").Parse, Sub(s As Object, c As ConvertEventArgs) If Equals(c.Value, "") Then c.Value = DBNull.Value

        ' Reads this user's rights for the TA menu item that matches the kind: 1120 for ot, 1040
        ' for leave, 1041 for timeinout. ckMenu is cleared first, and that Clear is wrapped
        ' because the table does not exist before the first fill.
        If AppName <> "Comapny" Then
            Try
                ds_Table.Tables("ckMenu").Clear()
            Catch ex As Exception
            End Try

            Dim sqlText2 As String
            sqlText2 = ""

            If m_OtLeave = "ot" Then
                sqlText2 = "select * from ADM_ckMenu inner join ADM_Menu on ADM_ckMenu.ID_Menu=ADM_Menu.ID_Menu   where Menu_Prog='TA' and Menu_Code='1120' and ID_User=" & LoginUserID
            ElseIf m_OtLeave = "leave" Then
                sqlText2 = "select * from ADM_ckMenu inner join ADM_Menu on ADM_ckMenu.ID_Menu=ADM_Menu.ID_Menu   where Menu_Prog='TA' and Menu_Code='1040' and ID_User=" & LoginUserID
            ElseIf m_OtLeave = "timeinout" Then
                sqlText2 = "select * from ADM_ckMenu inner join ADM_Menu on ADM_ckMenu.ID_Menu=ADM_Menu.ID_Menu   where Menu_Prog='TA' and Menu_Code='1041' and ID_User=" & LoginUserID
            End If

            da_Table.GetDataset(ds_Table, sqlText2, "ckMenu")
            ' With no matching row all three flags stay empty. Otherwise a flag becomes "N" only
            ' when its column reads False. A read that throws, such as one on DBNull, leaves the
            ' flag empty, as it would be with the right granted.
            If ds_Table.Tables("ckMenu").Rows.Count = 0 Then
                MenuADD = ""
                MenuEDIT = ""
                MenuDEL = ""
            Else
                MenuADD = ""
                Try
                    If ds_Table.Tables("ckMenu").Rows(0)("ckadd") = False Then
                        MenuADD = "N"
                    End If
                Catch ex As Exception

                End Try

                MenuEDIT = ""
                Try
                    If ds_Table.Tables("ckMenu").Rows(0)("ckedit") = False Then
                        MenuEDIT = "N"
                    End If
                Catch ex As Exception

                End Try

                MenuDEL = ""
                Try
                    If ds_Table.Tables("ckMenu").Rows(0)("ckdel") = False Then
                        MenuDEL = "N"
                    End If
                Catch ex As Exception

                End Try


            End If


        End If

        ' The form starts in normal toolbar mode with the edit controls disabled.
        SetToolbarADE(mDBType.NORMAL)

        SetEnable(False)

        ' Excel import and its link are offered only for iCmb 7 or 11.
        If iCmb = 7 OrElse iCmb = 11 Then

        Else
            LinkLabel1.Visible = False
            btnImportExcel.Visible = False

        End If
        Try
            ' A missing config row or an unreadable ShowAllCompany value falls back to unchecked.
            CheckBox2.Checked = TAM_ConfigProgramTime_Row()!ShowAllCompany '-- ขึ้นทุกบริษัท
        Catch ex As Exception
            CheckBox2.Checked = False
        End Try

        If Ck_TypeProgram_Eco = 3 Then
            CheckBox2.Visible = False
            CheckBox2.Checked = False
            Button1.Visible = False
        End If
        Button1.Visible = True
        ' The handler is attached only after CheckBox2 has its starting value, so the assignments
        ' above do not raise CheckBox2_CheckedChanged.
        AddHandler CheckBox2.CheckedChanged, AddressOf CheckBox2_CheckedChanged
        Try
            ' A failed query is swallowed. Each read of Rows(0) below then throws inside its own
            ' Try and leaves CheckBox1 unchecked.
            da_Table.GetDataset(ds_Table, "select * from TAM_SETUPCompany where id_company = " & m_CompanyID, "tam_setupcompany")
        Catch ex As Exception

        End Try

        ' CheckBox1 shows the company's HR-may-approve-instead flag for the current kind, one
        ' column per kind. For example, "ot" reads CkHR_AlertOT and "cost" reads
        ' CkHR_AlertExpenses, and a DBNull value or a missing row gives False.
        If m_OtLeave = "leave" Then
            Try
                CheckBox1.Checked = ds_Table.Tables("tam_setupcompany").Rows(0)("CkHR_Alert") ' HR อนุมัติแทน
            Catch ex As Exception
                CheckBox1.Checked = False
            End Try
        ElseIf m_OtLeave = "ot" Then
            Try
                CheckBox1.Checked = ds_Table.Tables("tam_setupcompany").Rows(0)("CkHR_AlertOT") ' HR อนุมัติแทน
            Catch ex As Exception
                CheckBox1.Checked = False
            End Try

        ElseIf m_OtLeave = "cost" Then

            Try
                CheckBox1.Checked = ds_Table.Tables("tam_setupcompany").Rows(0)("CkHR_AlertExpenses") ' HR อนุมัติแทน
            Catch ex As Exception
                CheckBox1.Checked = False
            End Try
        ElseIf m_OtLeave = "welfare" Then

            Try
                CheckBox1.Checked = ds_Table.Tables("tam_setupcompany").Rows(0)("CkHR_AlertWelfare") ' HR อนุมัติแทน
            Catch ex As Exception
                CheckBox1.Checked = False
            End Try
        ElseIf m_OtLeave = "allowance" Then
            ' Allowance shows the option only for case 233. Every other case hides it and forces
            ' it off.
            If Sys.TypeCaseProcess = TypeCaseProcess.โคเบลโก้_233 Then
                CheckBox1.Visible = True
                Try
                    Try
                        CheckBox1.Checked = ds_Table.Tables("tam_setupcompany").Rows(0)("CkHR_AlertAllowance") ' HR อนุมัติแทน
                    Catch ex As Exception
                        CheckBox1.Checked = False
                    End Try
                Catch ex As Exception
                End Try
            Else
                CheckBox1.Visible = False
                CheckBox1.Checked = False '' ค่าตอบแทน GA
            End If
        ElseIf m_OtLeave = "trainning" Then
            If Lang = "T" Then
                CheckBox1.Text = "ฝ่ายบุคคลอนุมัติแทนผู้อนุมัติได้(ไม่ต้องรอให้สิ้นสุดการอนุมัติคนสุดท้าย)"
            Else
                CheckBox1.Text = "HR can apporve for apporval"
            End If

            Try
                CheckBox1.Checked = ds_Table.Tables("tam_setupcompany").Rows(0)("CkHR_AlertTrainning") ' HR อนุมัติแทน
            Catch ex As Exception
                CheckBox1.Checked = False
            End Try

        ElseIf m_OtLeave = "fenlador" Then
            CheckBox1.Visible = False
            CheckBox1.Checked = False
            Label2.Text = "GA คนที่ 1"
            Label3.Text = "GA คนที่ 2"
        ElseIf m_OtLeave = "income" Then
            Try
                CheckBox1.Checked = ds_Table.Tables("tam_setupcompany").Rows(0)("CkHR_AlertIncome") ' HR อนุมัติแทน
            Catch ex As Exception
                CheckBox1.Checked = False
            End Try
        ElseIf m_OtLeave = "allegro" Then

            CheckBox1.Visible = False
            CheckBox1.Checked = False

            Label1.Visible = False
            Label2.Visible = False
            Label3.Visible = False

            mcc_PersonID4.Visible = False
            mcc_PersonID5.Visible = False
            mcc_PersonID6.Visible = False
        Else
            ' Any other kind, timeinout included, hides CheckBox1 when the setup table has no
            ' CkHR_AlertTimeInOut column, and otherwise reads that column.
            If Not ds_Table.Tables("tam_setupcompany").Columns.Contains("CkHR_AlertTimeInOut") Then
                CheckBox1.Visible = False
            Else
                Try
                    CheckBox1.Checked = ds_Table.Tables("tam_setupcompany").Rows(0)("CkHR_AlertTimeInOut") ' HR อนุมัติแทน
                Catch ex As Exception
                    CheckBox1.Checked = False
                End Try
            End If
        End If
        ' PMK_30 leave reveals the six PMK boxes together with ComboBox1, the box whose blank text
        ' is turned into DBNull by the Parse handler above.
        If Sys.TypeCaseProcess = TypeCaseProcess.PMK_30 AndAlso m_OtLeave = "leave" Then
            txtPMK1.Visible = True
            txtPMK2.Visible = True
            txtPMK3.Visible = True
            txtPMK4.Visible = True
            txtPMK5.Visible = True
            txtPMK6.Visible = True
            Label4.Visible = True
            ComboBox1.Visible = True
        End If
        If m_OtLeave <> "allegro" Then
            mcc_ViewPersonID1.Visible = False
            mcc_ViewPersonID2.Visible = False
            mcc_ViewPersonID3.Visible = False
            mcc_ViewPersonID4.Visible = False
            mcc_ViewPersonID5.Visible = False
        End If

        Label5.Visible = False
        Label6.Visible = False
        ' Case 283 OT brings back the first two view-person boxes, captioned "Approver" and "HR",
        ' after the blanket hide above.
        If Sys.TypeCaseProcess = TypeCaseProcess.คิมเบอร์ลี่ย์_คล๊าค_ประเทศไทยจำกัด_283 Then
            If m_OtLeave = "ot" Then
                Label6.Text = "HR"
                Label6.Visible = True
                Label5.Text = "Approver"
                Label5.Visible = True
                mcc_ViewPersonID1.Visible = True
                mcc_ViewPersonID2.Visible = True
            End If
        End If
        ' For English, TMsg.SetCtrl runs over the form and its main containers.
        If Lang = "E" Then
            TMsg.SetCtrl(Me)
            TMsg.SetCtrl(ButtonBar1, gexTree, Panel1)
            TMsg.SetCtrl(Panel2)
        End If

        ' Runs last, after data, bindings and all visibility rules are in place.
        LostApprovePerson()

    End Sub

    Private Sub frmApproveToPerson_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter arrives as character 13, the same value as Keys.Enter. It is turned into a Tab so
        ' that focus moves to the next control, and marking it handled stops the Enter from going
        ' any further.
        If Asc(e.KeyChar) = Keys.Enter Then
            SendKeys.Send(vbTab)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the person picker modally and, after it closes, copies each chosen person into
    ''' TAM_ApprovecmbShow, with the person's id stored as cmbid.
    ''' </summary>
    Private Sub btn_select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_select.Click
        Dim frmSet As frmSetApprove
        Dim row2 As DataRow, row As DataRow

        frmSet = New frmSetApprove(m_CompanyID)
        frmSet.iCmb = iCmb
        frmSet.m_OtLeave = m_OtLeave
        frmSet.ShowDialog()
        Try
            For Each row In frmSet.m_Person.Rows
                ' Duplicates are skipped. For example, if id 15 is already listed,
                ' Select("cmbid=15") returns one row and nothing is added. An exception ends the
                ' loop, but rows already added stay.
                If ds_DataLoad.Tables("TAM_ApprovecmbShow").Select("cmbid=" & row("id")).Length = 0 Then

                    row2 = ds_DataLoad.Tables("TAM_ApprovecmbShow").NewRow
                    row2("code") = row("code")
                    row2("name") = row("name")
                    row2("cmbid") = row("id")
                    ds_DataLoad.Tables("TAM_ApprovecmbShow").Rows.Add(row2)
                End If ' If กรองซ้ำ
            Next
        Catch ex As Exception

        End Try

        ' The picker is disposed only after its m_Person rows have been read.
        frmSet.Dispose()

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmCopy As frmCopyTo
        Dim record As Janus.Windows.GridEX.GridEXRow

        ' When ckEditData_FormTextBox reports true, the copy does not start and chkPos_noEvent is
        ' reset.
        If ckEditData_FormTextBox() Then
            chkPos_noEvent = False
            Exit Sub
        End If

        If ds_Navigation.Tables("navigation").Rows.Count = 0 Then
            MsgBox("ไม่มีข้อมูล", MsgBoxStyle.Information)
            Exit Sub
        End If

        frmCopy = New frmCopyTo(m_CompanyID)

        frmCopy.m_OtLeave = m_OtLeave
        ' The copy form shares this form's navigation table and the pnt_person table for its
        ' person dropdown, so it lists the same groups shown here.
        frmCopy.gexTree.SetDataBinding(ds_Navigation, "navigation")
        frmCopy.gexTree.DropDowns(0).SetDataBinding(ds_Table, "pnt_person")
        ' The menu item for the current kind is disabled, leaving only the other kinds as copy
        ' targets.
        If m_OtLeave = "leave" Then
            frmCopy.ToolStripMenuItemLeave.Enabled = False
        ElseIf m_OtLeave = "ot" Then
            frmCopy.ToolStripMenuItemOt.Enabled = False
        ElseIf m_OtLeave = "welfare" Then
            frmCopy.ToolStripMenuItemWelfare.Enabled = False
        ElseIf m_OtLeave = "allowance" Then
            frmCopy.ToolStripMenuItemAllowance.Enabled = False
        ElseIf m_OtLeave = "trainning" Then
            frmCopy.ToolStripMenuItemTranning.Enabled = False
        ElseIf m_OtLeave = "allegro" Then
            frmCopy.ToolStripMenuAllegro.Enabled = False
        ElseIf m_OtLeave = "fenlador" Then
            frmCopy.ToolStripMenuFenlador.Enabled = False
        ElseIf m_OtLeave = "income" Then
            frmCopy.ToolStripMenuItemIncome.Enabled = False
        ElseIf m_OtLeave = "timeinout" Then
            frmCopy.ToolStripMenuItemTimeInout.Enabled = False
        ElseIf m_OtLeave = "cost" Then
            frmCopy.ToolStripMenuItemCost.Enabled = False
        End If
        ' The allegro target is hidden unless the case is อัลเลโกร_200.
        If Sys.TypeCaseProcess <> TypeCaseProcess.อัลเลโกร_200 Then
            frmCopy.ToolStripMenuAllegro.Visible = False
        End If
        Try
            ' Moves the copy grid to the row whose groupid equals GetGropID and checks the current
            ' row. Any error is swallowed and the dialog still opens.
            If frmCopy.gexTree.Find(frmCopy.gexTree.RootTable.Columns("groupid"), Janus.Windows.GridEX.ConditionOperator.Equal, GetGropID, -1, 1) Then

            End If
            record = frmCopy.gexTree.GetRow

            record.IsChecked = True
        Catch ex As Exception

        End Try
        frmCopy.ShowDialog()
        frmCopy.Dispose()

    End Sub
End Class
