''' <summary>
''' The main screen as the start opens it, driven through its toolbar and fields.
''' </summary>
Public Class ScreenTests

    <Fact>
    Public Sub OpensWithTheCompanysGroupsAndTheFirstGroupsDetails()
        ' Ui.Open takes key=value settings: "m_OtLeave" picks the request type and "iCmb" the
        ' member level. On opening, the screen shows the first group with two approvers and two
        ' members, three groups in the tree, a read-only edit panel, the first toolbar button on
        ' and the fourth off.
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot", "iCmb=7")
                   Assert.Equal(3, f.gexTree.RowCount)
                   Assert.Equal("OT-A", f.txt_groupcode.Text)
                   Assert.Equal("E001", f.mcc_PersonID1.Text)
                   Assert.Equal("E002", f.mcc_PersonID2.Text)
                   Assert.Equal("อนุมัติโอทีฝ่ายบัญชี", f.txt_remark.Text)
                   Assert.Equal(2, f.gexLeaveForm.RowCount)
                   Assert.False(f.Panel2.Enabled)
                   Assert.True(f.tlbMenubar.Buttons(0).Enabled)
                   Assert.False(f.tlbMenubar.Buttons(3).Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub UnitMembersShowTheUnitsOfTheLevel()
        Ui.Run(Sub()
                   ' With level 2 on the time-in-out type, the last group's first member row is
                   ' unit U21, so the member grid lists units for this level.
                   Dim f = Ui.Open("m_OtLeave=timeinout", "iCmb=2")
                   Ui.Toolbar(f, "9")
                   Assert.Equal("TI-U", f.txt_groupcode.Text)
                   Dim row = CType(f.gexLeaveForm.GetRow.DataRow, DataRowView)
                   Assert.Equal("U21", row("code"))
                   Assert.Equal("แผนกบัญชี", row("name"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ToolbarMovesThroughTheGroups()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=leave")
                   ' As traced here with three groups: "8" goes from LV-A to LV-B, "9" jumps to
                   ' LV-U, "7" steps back to LV-B and "6" returns to LV-A, whose three members are
                   ' shown again.
                   Ui.Toolbar(f, "8")
                   Assert.Equal("LV-B", f.txt_groupcode.Text)
                   Ui.Toolbar(f, "9")
                   Assert.Equal("LV-U", f.txt_groupcode.Text)
                   Ui.Toolbar(f, "7")
                   Assert.Equal("LV-B", f.txt_groupcode.Text)
                   Ui.Toolbar(f, "6")
                   Assert.Equal("LV-A", f.txt_groupcode.Text)
                   Assert.Equal(3, f.gexLeaveForm.RowCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub MovingWithUnsavedEditsAsksFirst()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   ' Edit mode ("2") plus a typed change makes the screen dirty; the queued No
                   ' answers the save prompt that the row change raises.
                   Ui.Toolbar(f, "2")
                   Ui.Type(f.txt_remark, "changed")
                   Ui.Answer(DialogResult.No)
                   ' Moving the tree's current row to OT-U by Find, rather than through the
                   ' toolbar, still has to raise the prompt; Ui.Pump lets the row-change handling
                   ' run before the asserts.
                   f.gexTree.Find(f.gexTree.RootTable.Columns("groupcode"), Janus.Windows.GridEX.ConditionOperator.Equal, "OT-U", -1, 1)
                   Ui.Pump()
                   Assert.Contains(Msg().คุณต้องการที่จะบันทึกการแก้ไขข้อมูลใช่หรือไม่, Ui.Messages)
                   Assert.Equal("OT-U", f.txt_groupcode.Text)
                   ' Answering No discards the edit, so the stored remark of OT-A keeps its seeded
                   ' value.
                   Assert.Equal("อนุมัติโอทีฝ่ายบัญชี", Ui.Scalar("select remark from TAM_ApproveGroup where groupcode='OT-A'"))
               End Sub)
    End Sub

    <Fact>
    Public Sub YesToSaveFirstOnAClickedGroupSavesOnceAndKeepsRunning()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   Ui.Toolbar(f, "2")
                   Ui.Type(f.txt_remark, "changed")
                   Ui.Answer(DialogResult.Yes)
                   ' The Messages array must hold exactly the prompt and one success text, and the
                   ' log table exactly one row, so a Yes here saves only once. Afterwards the
                   ' fields follow whichever tree row is now current.
                   Ui.Click(f.gexTree, 0, 1)
                   Assert.Equal({Msg().คุณต้องการที่จะบันทึกการแก้ไขข้อมูลใช่หรือไม่, "บันทึกเสร็จเรียบร้อย"}, Ui.Messages.ToArray)
                   Assert.Equal("changed", Ui.Scalar("select remark from TAM_ApproveGroup where groupcode='OT-A'"))
                   Assert.Equal(1L, CLng(Ui.Scalar("select count(*) from TAM_ApproveGroup_LOG")))
                   Assert.Equal(CType(f.gexTree.GetRow.DataRow, DataRowView)("groupcode"), f.txt_groupcode.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Gives a new Msg on each call, so the expected prompt text is taken from Msg's own member
    ''' instead of being written out again.
    ''' </summary>
    Private Shared Function Msg() As Msg
        Return New Msg
    End Function

    <Fact>
    Public Sub AddStoresTheGroupItsMembersAndALogRow()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   ' "1" clears the fields and opens the panel for a new group; "4" saves it.
                   Ui.Toolbar(f, "1")
                   Assert.True(f.Panel2.Enabled)
                   Assert.Equal("", f.txt_groupcode.Text)
                   Ui.Type(f.txt_groupcode, "OT-NEW")
                   Ui.Type(f.mcc_PersonID1, "E003")
                   Ui.Type(f.mcc_PersonID2, "E004")
                   Ui.Type(f.txt_remark, "ใหม่")
                   Ui.Toolbar(f, "4")
                   Assert.Equal({"บันทึกเสร็จเรียบร้อย"}, Ui.Messages.ToArray)
                   ' The typed codes are stored as person ids: E003 becomes 3 and E004 becomes 4,
                   ' under company 1. The ADD log row, the fourth tree row and the read-only panel
                   ' show the save completed.
                   Assert.Equal(3L, CLng(Ui.Scalar("select personid1 from TAM_ApproveGroup where groupcode='OT-NEW' and companyid=1")))
                   Assert.Equal(4L, CLng(Ui.Scalar("select personid2 from TAM_ApproveGroup where groupcode='OT-NEW'")))
                   Assert.Equal("ADD", Ui.Scalar("select Action from TAM_ApproveGroup_LOG where groupcode='OT-NEW'"))
                   Assert.Equal(4, f.gexTree.RowCount)
                   Assert.Equal("OT-NEW", f.txt_groupcode.Text)
                   Assert.False(f.Panel2.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveIsRefusedByTheChecksInOrder()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   Ui.Toolbar(f, "1")
                   ' Clears the messages, saves, and requires exactly one message, so each refusal
                   ' appears only once every earlier check passes.
                   Dim expect = Sub(message As String)
                                    Ui.Messages.Clear()
                                    Ui.Toolbar(f, "4")
                                    Assert.Equal({message}, Ui.Messages.ToArray)
                                End Sub
                   ' The checks run in this order: empty group code, group code over 50 characters
                   ' (51 here), remark over 250 (251 here), approver 1 not chosen from its list,
                   ' then approver 2 not in its list (E009).
                   expect("โปรดใส่ข้อมูล : รหัสกลุ่มการอนุมัติ")
                   Ui.Type(f.txt_groupcode, New String("x"c, 51))
                   expect("ข้อมูลยาวเกิน 50 ตัวอักษร : รหัสกลุ่มการอนุมัติ")
                   Ui.Type(f.txt_groupcode, "OT-NEW")
                   Ui.Type(f.txt_remark, New String("x"c, 251))
                   expect("ข้อมูลยาวเกิน 250 ตัวอักษร : หมายเหตุ")
                   Ui.Type(f.txt_remark, "")
                   expect("โปรดเลือกข้อมูลให้ถูกต้อง : ผู้อนุมัติ 1")
                   Ui.Type(f.mcc_PersonID1, "E001")
                   Ui.Type(f.mcc_PersonID2, "E009")
                   expect("โปรดเลือกข้อมูลให้ถูกต้อง : ผู้อนุมัติ 2")
                   ' No refused save may leave a row behind for OT-NEW.
                   Assert.Equal(0L, CLng(Ui.Scalar("select count(*) from TAM_ApproveGroup where groupcode='OT-NEW'")))
               End Sub)
    End Sub

    <Fact>
    Public Sub EditUpdatesTheGroupAndLogsIt()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   Ui.Toolbar(f, "2")
                   Ui.Type(f.txt_remark, "แก้ไขแล้ว")
                   ' Fills approver 3 during the edit; E004 is stored as id 4.
                   Ui.Type(f.mcc_PersonID3, "E004")
                   Ui.Toolbar(f, "4")
                   Assert.Equal("แก้ไขแล้ว", Ui.Scalar("select remark from TAM_ApproveGroup where groupcode='OT-A'"))
                   Assert.Equal(4L, CLng(Ui.Scalar("select personid3 from TAM_ApproveGroup where groupcode='OT-A'")))
                   Assert.Equal("UPDATE", Ui.Scalar("select Action from TAM_ApproveGroup_LOG where groupcode='OT-A'"))
                   ' The group's two member rows in TAM_ApproveCmb stay in place, so an update of
                   ' the group does not drop its members.
                   Assert.Equal(2L, CLng(Ui.Scalar("select count(*) from TAM_ApproveCmb where groupid=1")))
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheGroupAndItsMembers()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   ' Yes is queued before "3" so it answers the delete confirmation that names the
                   ' group.
                   Ui.Answer(DialogResult.Yes)
                   Ui.Toolbar(f, "3")
                   Assert.Contains("คุณต้องการลบ OT-A หรือไม่ ?", Ui.Messages)
                   Assert.Contains("ลบข้อมูลเสร็จเรียบร้อย", Ui.Messages)
                   Assert.Equal(0L, CLng(Ui.Scalar("select count(*) from TAM_ApproveGroup where groupcode='OT-A'")))
                   ' Deleting group 1 also removes its TAM_ApproveCmb rows. The tree falls from
                   ' three rows to two, and OT-B becomes the shown group.
                   Assert.Equal(0L, CLng(Ui.Scalar("select count(*) from TAM_ApproveCmb where groupid=1")))
                   Assert.Equal("DEL", Ui.Scalar("select Action from TAM_ApproveGroup_LOG where groupcode='OT-A'"))
                   Assert.Equal(2, f.gexTree.RowCount)
                   Assert.Equal("OT-B", f.txt_groupcode.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub CancelDropsTheChanges()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   Ui.Toolbar(f, "2")
                   Ui.Type(f.txt_remark, "ไม่เก็บ")
                   ' "5" puts the field back to its stored value and locks the panel without
                   ' writing anything.
                   Ui.Toolbar(f, "5")
                   Assert.Equal("อนุมัติโอทีฝ่ายบัญชี", f.txt_remark.Text)
                   Assert.False(f.Panel2.Enabled)
                   Assert.Equal("อนุมัติโอทีฝ่ายบัญชี", Ui.Scalar("select remark from TAM_ApproveGroup where groupcode='OT-A'"))
               End Sub)
    End Sub

    <Fact>
    Public Sub TickedMembersAreRemovedOnSave()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=leave")
                   Ui.Toolbar(f, "2")
                   ' With no row ticked, Button2 only shows its notice and leaves the grid as it
                   ' is.
                   f.Button2.PerformClick()
                   Assert.Equal({"Select checkbox to be deleted."}, Ui.Messages.ToArray)
                   ' Group 1 of the leave type starts with members 3, 4 and 5, as the import tests
                   ' show. Ticking rows 0 and 2 leaves only row 1. After the save, cmbid 4 is the
                   ' group's single stored member.
                   f.gexLeaveForm.Rows(0).Cells("__check").Value = True
                   f.gexLeaveForm.Rows(2).Cells("__check").Value = True
                   f.Button2.PerformClick()
                   Assert.Equal(1, f.gexLeaveForm.RowCount)
                   Ui.Toolbar(f, "4")
                   Assert.Equal(4L, CLng(Ui.Scalar("select cmbid from TAM_ApproveLeaveCmb where groupid=1")))
                   Assert.Equal(1L, CLng(Ui.Scalar("select count(*) from TAM_ApproveLeaveCmb where groupid=1")))
               End Sub)
    End Sub

    <Fact>
    Public Sub LostApproversGetAButtonThatMovesToTheirGroup()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=leave")
                   ' Opening the leave screen also opens exactly one frmShowLostApprovePerson
                   ' window; Single fails on none or several.
                   Dim lost = Application.OpenForms.OfType(Of frmShowLostApprovePerson).Single
                   Dim buttons = lost.FlowLayoutPanel1.Controls.OfType(Of Button).ToList
                   Assert.Equal({"ไปยังรายการ : LV-B รหัสพนักงาน : E010 วันดี"}, buttons.Select(Function(b) b.Text).ToArray)
                   ' The button's click moves the main screen to the group it names; Pump lets
                   ' that move finish.
                   buttons(0).PerformClick()
                   Ui.Pump()
                   Assert.Equal("LV-B", f.txt_groupcode.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub AcrossCompaniesListsOtherCompaniesStaffAndIsSaved()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   Ui.Toolbar(f, "2")
                   ' E101 is refused while CheckBox2 is off. Ticking it lists that person, and the
                   ' save stores id 101. The flag is also kept in TAM_ConfigProgramTime and on the
                   ' log row.
                   Ui.Type(f.mcc_PersonID3, "E101")
                   Ui.Toolbar(f, "4")
                   Assert.Contains("โปรดเลือกข้อมูลให้ถูกต้อง : ผู้อนุมัติ 3", Ui.Messages)
                   f.CheckBox2.Checked = True
                   Ui.Type(f.mcc_PersonID3, "E101")
                   Ui.Toolbar(f, "4")
                   Assert.Equal(101L, CLng(Ui.Scalar("select personid3 from TAM_ApproveGroup where groupcode='OT-A'")))
                   Assert.True(CBool(Ui.Scalar("select ShowAllCompany from TAM_ConfigProgramTime")))
                   Assert.True(CBool(Ui.Scalar("select ckCrossCompany from TAM_ApproveGroup_LOG")))
               End Sub)
    End Sub

    <Fact>
    Public Sub AcrossCompaniesBoxReloadsTheListsAndKeepsTheApprovers()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   Ui.Toolbar(f, "2")
                   ' Each change of CheckBox2 reloads the approver lists: E101 appears in
                   ' mcc_PersonID6 when ticked and is gone when unticked.
                   f.CheckBox2.Checked = True
                   Assert.True(f.mcc_PersonID6.FindStringExact("E101") >= 0)
                   f.CheckBox2.Checked = False
                   Assert.True(f.mcc_PersonID6.FindStringExact("E101") < 0)
                   ' The reload keeps the approvers already chosen (E001, E002) and leaves blank
                   ' ones blank.
                   Assert.Equal({"E001", "E002", "", ""}, {f.mcc_PersonID1.Text, f.mcc_PersonID2.Text, f.mcc_PersonID3.Text, f.mcc_ViewPersonID1.Text})
                   Ui.Toolbar(f, "4")
                   ' Personid1 1, personid2 2 and a null personid3 become "1 2 ", since ifnull
                   ' turns the null into an empty string.
                   Assert.Equal("1 2 ", Ui.Scalar("select personid1 || ' ' || personid2 || ' ' || ifnull(personid3, '') from TAM_ApproveGroup where groupcode='OT-A'"))
               End Sub)
    End Sub

    <Fact>
    Public Sub HrApprovesLastIsShownAndSavedPerRequestType()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=leave")
                   ' The leave screen opens with CheckBox1 ticked. Unticking and saving clears
                   ' CkHR_Alert for company 1 but leaves CkHR_AlertTimeInOut set, so the flag is
                   ' kept separately for each request type.
                   Assert.True(f.CheckBox1.Checked)
                   Ui.Toolbar(f, "2")
                   f.CheckBox1.Checked = False
                   Ui.Toolbar(f, "4")
                   Assert.False(CBool(Ui.Scalar("select CkHR_Alert from TAM_SETUPCompany where id_company=1")))
                   Assert.True(CBool(Ui.Scalar("select CkHR_AlertTimeInOut from TAM_SETUPCompany where id_company=1")))
               End Sub)
    End Sub

    <Fact>
    Public Sub PmkLeaveStepsAndSundayApproverAreSavedAndShownAgain()
        Ui.Run(Sub()
                   ' With TypeCaseProcess=PMK_30, the step fields are shown. Steps "1" and "2" are
                   ' stored as the pattern "1,2", and the combo's "2" goes to
                   ' JALTELIXApproveCaseLeaveSunday.
                   Dim f = Ui.Open("m_OtLeave=leave", "TypeCaseProcess=PMK_30")
                   Assert.True(f.txtPMK1.Visible)
                   Ui.Toolbar(f, "2")
                   Ui.Type(f.txtPMK1, "1")
                   Ui.Type(f.txtPMK2, "2")
                   Ui.Type(f.ComboBox1, "2")
                   Ui.Toolbar(f, "4")
                   Assert.Equal("1,2", Ui.Scalar("select pmkapprovepattern from TAM_ApproveLeaveGroup where groupid=1"))
                   Assert.Equal(2L, CLng(Ui.Scalar("select JALTELIXApproveCaseLeaveSunday from TAM_ApproveLeaveGroup where groupid=1")))
                   f.Close()
                   ' A new screen reads the stored pattern and Sunday value back into the fields.
                   Dim g = Ui.Open("m_OtLeave=leave", "TypeCaseProcess=PMK_30")
                   Assert.Equal("1", g.txtPMK1.Text)
                   Assert.Equal("2", g.txtPMK2.Text)
                   Assert.Equal("2", g.ComboBox1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub PmkStepsAndSundayValueAreNotCarriedToAnotherGroup()
        Ui.Run(Sub()
                   ' Seeds group 1 straight in the database so the opening screen has values to
                   ' show.
                   Ui.Scalar("update TAM_ApproveLeaveGroup set pmkapprovepattern='1,2', JALTELIXApproveCaseLeaveSunday=2 where groupid=1")
                   Dim f = Ui.Open("m_OtLeave=leave", "TypeCaseProcess=PMK_30")
                   Assert.Equal("2", f.ComboBox1.Text)
                   ' Moving to LV-B must show a blank Sunday combo, not the value of LV-A.
                   Ui.Toolbar(f, "8")
                   Assert.Equal({"LV-B", ""}, {f.txt_groupcode.Text, f.ComboBox1.Text})
                   ' "9" then "7" lands back on LV-B before editing. Saving steps without a Sunday
                   ' approver is refused, and groupid 2 keeps a null value.
                   Ui.Toolbar(f, "9")
                   Ui.Toolbar(f, "7")
                   Ui.Toolbar(f, "2")
                   Ui.Type(f.txtPMK1, "1")
                   Ui.Type(f.txtPMK2, "2")
                   Ui.Toolbar(f, "4")
                   Assert.Equal({"โปรดเลือกข้อมูลให้ถูกต้อง : กรุณาใส่ข้อมูลผู้อนุมัติ กรณีลาติดกับวันอาทิตย์"}, Ui.Messages.ToArray)
                   Assert.True(IsDBNull(Ui.Scalar("select JALTELIXApproveCaseLeaveSunday from TAM_ApproveLeaveGroup where groupid=2")))
                   ' Cancel, go to the first group, then add: a new group starts with every step
                   ' field and the Sunday combo empty.
                   Ui.Toolbar(f, "5")
                   Ui.Toolbar(f, "6")
                   Ui.Toolbar(f, "1")
                   Assert.Equal({"", "", ""}, {f.txtPMK1.Text, f.txtPMK2.Text, f.ComboBox1.Text})
               End Sub)
    End Sub

    <Fact>
    Public Sub PmkBlankSundayBoxLetsTheFocusGoAndCancelWorks()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=leave", "TypeCaseProcess=PMK_30")
                   Ui.Toolbar(f, "2")
                   Ui.Type(f.txtPMK1, "1")
                   Ui.Type(f.txtPMK2, "2")
                   ' The refused save puts focus on the blank Sunday combo. The combo must still
                   ' let focus move away, and cancel must clear the steps and lock the panel.
                   Ui.Toolbar(f, "4")
                   Assert.Same(f.ComboBox1, f.ActiveControl)
                   f.ActiveControl = f.txt_remark
                   Assert.Same(f.txt_remark, f.ActiveControl)
                   Ui.Toolbar(f, "5")
                   Assert.Equal({"", ""}, {f.txtPMK1.Text, f.txtPMK2.Text})
                   Assert.False(f.Panel2.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub PmkStepRulesRefuseWrongPatterns()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=leave", "TypeCaseProcess=PMK_30")
                   Ui.Toolbar(f, "2")
                   ' Sets both steps and the Sunday combo (index -1 when blank), saves, and
                   ' requires the single message with this suffix.
                   Dim expect = Sub(one As String, two As String, sunday As String, message As String)
                                    f.txtPMK1.Text = one
                                    f.txtPMK2.Text = two
                                    f.ComboBox1.SelectedIndex = If(sunday = "", -1, f.ComboBox1.Items.IndexOf(sunday))
                                    Ui.Messages.Clear()
                                    Ui.Toolbar(f, "4")
                                    Assert.Equal({"โปรดเลือกข้อมูลให้ถูกต้อง : " & message}, Ui.Messages.ToArray)
                                End Sub
                   ' Each pattern fails one rule: "2","1" is refused on approver 2; "11" with an
                   ' empty second step on approver 1; "1","0" on the last approver; a valid
                   ' "1","2" with no Sunday choice on the Sunday approver.
                   expect("2", "1", "1", "ผู้อนุมัติ 2")
                   expect("11", "", "1", "ผู้อนุมัติ 1")
                   expect("1", "0", "1", "คุณใส่ข้อมูลผู้อนุมัติคนสุดท้ายไม่ถูกต้อง")
                   expect("1", "2", "", "กรุณาใส่ข้อมูลผู้อนุมัติ กรณีลาติดกับวันอาทิตย์")
               End Sub)
    End Sub

    <Fact>
    Public Sub EnglishScreenHasEnglishCaptions()
        Ui.Run(Sub()
                   ' Lang=E switches labels, toolbar text, dropdown and grid headers, and the
                   ' lost-approver window to English.
                   Dim f = Ui.Open("m_OtLeave=ot", "Lang=E")
                   Assert.Equal("group code", f.lbl_groupcode.Text)
                   Assert.Equal("Approve 1", f.lbl_personid1.Text)
                   Assert.Equal("Add", f.tlbMenubar.Buttons(0).Text)
                   Assert.Equal("Person code", f.mcc_PersonID1.DropDownList.Columns(0).Caption)
                   Assert.Equal({"Approve code", "Approve 1", "Code", "Name"}, {f.gexTree.Columns("groupcode").HeaderText, f.gexTree.Columns("personid1").HeaderText, f.gexLeaveForm.Columns("code").HeaderText, f.gexLeaveForm.Columns("name").HeaderText})
                   Dim lost = Application.OpenForms.OfType(Of frmShowLostApprovePerson).Single
                   Assert.StartsWith("Go to item : OT-B employee code : E009", lost.FlowLayoutPanel1.Controls(0).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub MenuRightsOfTheUserTurnOffDelete()
        Ui.Run(Sub()
                   ' The rights of user 2 keep the second toolbar button on and the third off.
                   Dim f = Ui.Open("m_OtLeave=leave", "LoginUserID=2")
                   Assert.True(f.tlbMenubar.Buttons(1).Enabled)
                   Assert.False(f.tlbMenubar.Buttons(2).Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub CloseAsksAboutUnsavedEditsThenCloses()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   Ui.Toolbar(f, "2")
                   Ui.Type(f.txt_remark, "changed")
                   Ui.Answer(DialogResult.No)
                   ' "13" with unsaved edits raises the one prompt; after the queued No, the form
                   ' is either disposed or hidden.
                   Ui.Toolbar(f, "13")
                   Assert.Equal(1, Ui.Messages.Count)
                   Assert.True(f.IsDisposed OrElse Not f.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub SampleLinkLooksBesideTheProgram()
        Ui.Run(Sub()
                   ' The sample ships beside the program; the test runner's folder has none.
                   Assert.True(IO.File.Exists(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ImportFormat", "ImportApproveLeaveSample.xls")))
                   Dim f = Ui.Open("m_OtLeave=leave")
                   Ui.Toolbar(f, "2")
                   ' OnLinkClicked is protected, so it is called by reflection with the first link
                   ' to act as a click.
                   GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                       .Invoke(f.LinkLabel1, {New LinkLabelLinkClickedEventArgs(f.LinkLabel1.Links(0))})
                   Ui.Pump()
                   ' The expected message names the sample path built from
                   ' Application.StartupPath.
                   Assert.Equal({"หาไฟล์ ไม่พบ : " & IO.Path.Combine(Application.StartupPath, "ImportFormat", "ImportApproveLeaveSample.xls")}, Ui.Messages.ToArray)
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportFromExcelReplacesTheMembersOfTheNamedGroups()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=leave")
                   Ui.Toolbar(f, "2")
                   ' The sample beside the program is a .xls workbook.
                   Import(f, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ImportFormat", "ImportApproveLeaveSample.xls"))
                   ' The import asks first, with no Answer queued, then saves. Before it, the
                   ' groups hold "3,4,5", "6" and "23" (see
                   ' ImportRefusesABadSheetAndChangesNothing). The sample replaces group 1 with 6
                   ' and 7, which the grid shows as two rows.
                   Assert.Equal({ImportConfirm, "บันทึกเสร็จเรียบร้อย"}, Ui.Messages.ToArray)
                   Assert.Equal({"6,7", "6", "23"}, {Members(1), Members(2), Members(3)})
                   Assert.Equal(2, f.gexLeaveForm.RowCount)
                   ' A second sheet then replaces only group 2, giving "3", while groups 1 and 3
                   ' keep their members.
                   Import(f, Sheet("Members.xlsx"))
                   Assert.Equal({"6,7", "3", "23"}, {Members(1), Members(2), Members(3)})
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportRefusesABadSheetAndChangesNothing()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=leave")
                   Ui.Toolbar(f, "2")
                   ' For each bad sheet, the last message must start with the given text and all
                   ' three groups must keep their seeded members.
                   Dim expect = Sub(file As String, message As String)
                                    Ui.Messages.Clear()
                                    Import(f, Sheet(file))
                                    Assert.StartsWith(message, Ui.Messages.Last)
                                    Assert.Equal({"3,4,5", "6", "23"}, {Members(1), Members(2), Members(3)})
                                End Sub
                   ' Problems are reported by sheet row: row 4 has an unknown employee code (X999)
                   ' and row 3 an unknown group (LV-Z). For a sheet without the employee header,
                   ' only the start of the message is fixed, since the reason follows it.
                   expect("UnknownEmployee.xlsx", "แถวที่ 4 หา รหัสพนักงาน X999 ในบริษัทฯ")
                   expect("UnknownGroup.xlsx", "แถวที่ 3 หา ชื่อ user LV-Z ไม่พบ")
                   expect("NoEmployeeHeader.xlsx", "เปิดไฟล์ Excel ไม่สำเร็จ เพราะ ")
               End Sub)
    End Sub

    ''' <summary>
    ''' Import shows this text first, before the success message.
    ''' </summary>
    Private Const ImportConfirm As String = "พนักงาน จะโดนแทนที่ด้วย Excel (ทับการตั้งค่าเดิมไม่ได้เพิ่มต่อท้าย) คุณต้องการยืนยัน ใช่หรือไม่ ?"

    ' "Import จาก Excel", with this file chosen in the file chooser.
    Private Shared Sub Import(f As frmApproveToPerson, file As String)
        ' The file is set on the form's OpenFileDialog1 before the button is clicked; Pump lets
        ' the import finish.
        Ui.ChooseFile(f.OpenFileDialog1, file)
        f.btnImportExcel.PerformClick()
        Ui.Pump()
    End Sub

    Private Shared Function Sheet(name As String) As String
        ' The test workbooks sit in a Sheets folder under the test run's base directory.
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Sheets", name)
    End Function

    ' The group's members in TAM_ApproveLeaveCmb, by id, joined with commas.
    Private Shared Function Members(groupID As Integer) As String
        ' The inner order by makes the ids come out ascending, for example "3,4,5" for group 1, so
        ' string comparison works.
        Return CStr(Ui.Scalar("select group_concat(cmbid) from (select cmbid from TAM_ApproveLeaveCmb where groupid=" & groupID & " order by cmbid)"))
    End Function

End Class
