Imports System.Drawing
Imports System.Reflection

''' <summary>
''' The dialogs, opened from the main screen and on their own as their callers create them.
''' </summary>
Public Class DialogTests

    ''' <summary>
    ''' Sets the __check cell to True on each row whose bound value in the named column, as text, is
    ''' one of the given values; other rows keep whatever tick they had, so ticks only add up across
    ''' calls.
    ''' </summary>
    Private Shared Sub Tick(grid As Janus.Windows.GridEX.GridEX, column As String, ParamArray values() As String)
        For Each r As DataGridViewRow In grid.Rows
            If values.Contains(CType(r.DataBoundItem, DataRowView)(column).ToString) Then r.Cells("__check").Value = True
        Next
    End Sub

    ''' <summary>
    ''' Reads the named column of every row in grid order as text, so Assert.Equal on the result
    ''' checks both the values and their order.
    ''' </summary>
    Private Shared Function Column(grid As Janus.Windows.GridEX.GridEX, name As String) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)(name).ToString).ToArray
    End Function

    ''' <summary>
    ''' Unticks CheckBox1 in the chooser so that all employees are offered, ticks E003 and E005, and
    ''' expects E004, which is not ticked, to stand alongside them once each; saving then stores
    ''' exactly three member rows for group 1.
    ''' </summary>
    <Fact>
    Public Sub ChosenMembersJoinTheListOnceAndAreSaved()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   Ui.Toolbar(f, "2")
                   ' The chooser handler is registered before btn_select is clicked, the click
                   ' that is expected to bring that dialog up.
                   Ui.WhenShown(Of frmSetApprove)(Sub(d)
                                                      d.CheckBox1.Checked = False
                                                      Tick(d.gexPerson, "code", "E003", "E005")
                                                      d.Button1.PerformClick()
                                                  End Sub)
                   f.btn_select.PerformClick()
                   Assert.Equal({"E003", "E004", "E005"}, Column(f.gexLeaveForm, "code"))
                   Ui.Toolbar(f, "4")
                   Assert.Equal(3L, CLng(Ui.Scalar("select count(*) from TAM_ApproveCmb where groupid=1")))
               End Sub)
    End Sub

    ''' <summary>
    ''' Picks OT-U from the search dialog and expects the main screen to show it and be enabled
    ''' again; after toolbar button 6, a second search closed without a pick must leave the screen
    ''' on OT-A.
    ''' </summary>
    <Fact>
    Public Sub ChosenSearchResultMovesTheTreeAndTheScreenWorksOn()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   Ui.WhenShown(Of FrmSearchApprove)(Sub(d)
                                                         d.txtFind.Text = "OT-U"
                                                         d.bttFind.PerformClick()
                                                         ' The cursor is put a few pixels inside cell (1, 0)
                                                         ' of the result grid before the protected
                                                         ' Control.OnDoubleClick is invoked through
                                                         ' reflection, so the double-click happens over the
                                                         ' first result.
                                                         Dim cell = d.gexfind.GetCellDisplayRectangle(1, 0, False)
                                                         Cursor.Position = d.gexfind.PointToScreen(New Point(cell.X + 5, cell.Y + 5))
                                                         GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
                                                             .Invoke(d.gexfind, {EventArgs.Empty})
                                                     End Sub)
                   Ui.Toolbar(f, "10")
                   Assert.Equal("OT-U", f.txt_groupcode.Text)
                   Assert.True(f.Enabled)
                   Ui.Toolbar(f, "6")
                   Ui.WhenShown(Of FrmSearchApprove)(Sub(d) d.Close())
                   Ui.Toolbar(f, "10")
                   Assert.Equal("OT-A", f.txt_groupcode.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' In welfare mode the copy dialog must grey out the welfare target, offer OT and start with
    ''' the current group ticked; copying it to leave saves WF-A as a leave group whose member row
    ''' has cmbid 3, and the leave screen's tree then has four rows.
    ''' </summary>
    <Fact>
    Public Sub CopyToPutsTheCurrentGroupInAnotherRequestType()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=welfare")
                   Ui.Toolbar(f, "2")
                   Ui.WhenShown(Of frmCopyTo)(Sub(d)
                                                  Assert.False(d.ToolStripMenuItemWelfare.Enabled)
                                                  Assert.True(d.ToolStripMenuItemOt.Enabled)
                                                  Assert.True(d.gexTree.GetRow.IsChecked)
                                                  d.ToolStripMenuItemLeave.PerformClick()
                                                  d.Close()
                                              End Sub)
                   ' Button1 is expected to open frmCopyTo, so the handler above runs inside this
                   ' click and the single saved message is checked after it returns.
                   f.Button1.PerformClick()
                   Assert.Equal({"บันทึกเสร็จเรียบร้อย"}, Ui.Messages.ToArray)
                   Dim id = Ui.Scalar("select groupid from TAM_ApproveLeaveGroup where groupcode='WF-A'")
                   Assert.Equal(3L, CLng(Ui.Scalar("select cmbid from TAM_ApproveLeaveCmb where groupid=" & id)))
                   f.Close()
                   Dim g = Ui.Open("m_OtLeave=leave")
                   Assert.Equal(4, g.gexTree.RowCount)
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks that the tick boxes show the real selection: only the first row starts ticked,
    ''' clicking rows 0 and 2 in column 0 flips them, and copying to leave then creates a leave
    ''' group for OT-U alone among the OT- codes.
    ''' </summary>
    <Fact>
    Public Sub CopyToCopiesExactlyTheGroupsWhoseBoxesShowTicked()
        Ui.Run(Sub()
                   Dim f = Ui.Open("m_OtLeave=ot")
                   Ui.Toolbar(f, "2")
                   Ui.WhenShown(Of frmCopyTo)(Sub(d)
                                                  ' Reads each row's check cell through
                                                  ' FormattedValue, the value the box displays, rather
                                                  ' than the raw cell value.
                                                  Dim shown = Function() d.gexTree.Rows.Cast(Of DataGridViewRow).Select(Function(r) CBool(r.Cells("__check").FormattedValue)).ToArray
                                                  Assert.Equal({True, False, False}, shown())
                                                  Ui.Click(d.gexTree, 0, 0)
                                                  Ui.Click(d.gexTree, 0, 2)
                                                  Assert.Equal({False, False, True}, shown())
                                                  d.ToolStripMenuItemLeave.PerformClick()
                                                  d.Close()
                                              End Sub)
                   f.Button1.PerformClick()
                   ' group_concat joins the matching codes with commas and ifnull turns no match
                   ' into an empty string, so one query catches both extra and missing copies.
                   Assert.Equal("OT-U", Ui.Scalar("select ifnull(group_concat(groupcode), '') from TAM_ApproveLeaveGroup where groupcode like 'OT-%'"))
               End Sub)
    End Sub

    ''' <summary>
    ''' Builds the search dialog directly, without the main screen: iCmb is set to 7 and LoadSelect
    ''' is called before Show, then kind picks the search field in mccSelect and exact chooses Rdo1
    ''' over Rdo2; the found group codes come back in grid order.
    ''' </summary>
    Private Shared Function Search(kind As Integer, text As String, Optional exact As Boolean = False, Optional otLeave As String = "ot") As String()
        Dim d As New FrmSearchApprove(1)
        d.m_OtLeave = otLeave
        d.iCmb = 7
        d.LoadSelect()
        d.Show()
        d.mccSelect.Value = kind
        d.Rdo1.Checked = exact
        d.Rdo2.Checked = Not exact
        d.txtFind.Text = text
        d.bttFind.PerformClick()
        Return Column(d.gexfind, "groupcode")
    End Function

    ''' <summary>
    ''' Kind 0 searches by group code, whole or in part, kind 1 by approver and kind 2 by approved
    ''' person, code or name; none of these hits may raise a message.
    ''' </summary>
    <Fact>
    Public Sub SearchFindsGroupsByCodeApproverAndApproved()
        Ui.Run(Sub()
                   Assert.Equal({"OT-A"}, Search(0, "OT-A", exact:=True))
                   Assert.Equal({"OT-A", "OT-B", "OT-U"}, Search(0, "OT"))
                   Assert.Equal({"OT-A", "OT-U"}, Search(1, "สมศรี"))
                   Assert.Equal({"OT-B"}, Search(2, "E005"))
                   Assert.Equal({"WF-A"}, Search(2, "วิชัย", otLeave:="welfare"))
                   ' Filling approver slots 5 and 6 of OT-B lets the next search by approver find
                   ' it, so those slots must be searched as well.
                   Ui.Scalar("update TAM_ApproveGroup set personid5 = 5, personid6 = 6 where groupcode = 'OT-B'")
                   Assert.Equal({"OT-B"}, Search(1, "อรุณี"))
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    ''' <summary>
    ''' Text of only blanks and a quote counts as empty and must give a single message; after
    ''' clearing Messages, text with no match must give an empty result and the not-found message
    ''' alone.
    ''' </summary>
    <Fact>
    Public Sub SearchRefusesEmptyTextAndSaysWhenNothingIsFound()
        Ui.Run(Sub()
                   Search(0, " ' ")
                   Assert.Equal({"กรุณาใส่ข้อมูลที่ต้องการค้นหา"}, Ui.Messages.ToArray)
                   Ui.Messages.Clear()
                   Assert.Empty(Search(1, "ไม่มีใคร"))
                   Assert.Equal({"ไม่พบข้อมูล กรุณาลองใหม่อีกครั้ง"}, Ui.Messages.ToArray)
               End Sub)
    End Sub

    ''' <summary>
    ''' Opens the chooser with iCmb and m_OtLeave set before Show; the tests read its list right
    ''' after.
    ''' </summary>
    Private Shared Function Chooser(iCmb As Integer, otLeave As String) As frmSetApprove
        Dim d As New frmSetApprove(1)
        d.iCmb = iCmb
        d.m_OtLeave = otLeave
        d.Show()
        Return d
    End Function

    ''' <summary>
    ''' With CheckBox1 ticked, E003 to E005 are left out; unticking lists all eight, then the user
    ''' scope hr01, the inclusive code range E002 to E004 and the first grouping with value 11 each
    ''' narrow the list, and the ticked E002 alone ends up in m_Person after Button1.
    ''' </summary>
    <Fact>
    Public Sub ChooserListsEmployeesByEachScope()
        Ui.Run(Sub()
                   Dim d = Chooser(7, "ot")
                   Assert.Equal({"E001", "E002", "E006", "E007", "E008"}, Column(d.gexPerson, "code"))
                   d.CheckBox1.Checked = False
                   Assert.Equal({"E001", "E002", "E003", "E004", "E005", "E006", "E007", "E008"}, Column(d.gexPerson, "code"))
                   d.mccUser.Text = "hr01"
                   ' Each scope sets its radio button's Checked before PerformClick, so the click
                   ' that reloads the list finds that scope already chosen.
                   d.rdbUser.Checked = True
                   d.rdbUser.PerformClick()
                   Assert.Equal({"E003", "E004", "E005"}, Column(d.gexPerson, "code"))
                   d.mccS_Emp.Text = "E002"
                   d.mccE_Emp.Text = "E004"
                   d.rdb_IDEmp.Checked = True
                   d.rdb_IDEmp.PerformClick()
                   Assert.Equal({"E002", "E003", "E004"}, Column(d.gexPerson, "code"))
                   d.mcc_SelectGroup.Value = 1
                   d.mccS_Cm1.Value = 11
                   d.rdb_Cm1.Checked = True
                   d.rdb_Cm1.PerformClick()
                   Assert.Equal({"E001", "E002", "E007"}, Column(d.gexPerson, "code"))
                   Tick(d.gexPerson, "code", "E002")
                   d.Button1.PerformClick()
                   Assert.Equal({"E002"}, d.m_Person.Rows.Cast(Of DataRow).Select(Function(r) r("code").ToString).ToArray)
                   ' With iCmb 11 the code column is captioned for employees and the default list
                   ' matches the one for iCmb 7.
                   Dim all = Chooser(11, "ot")
                   Assert.Equal("รหัส พนักงาน", all.gexPerson.RootTable.Columns("Cmb1Code").Caption)
                   Assert.Equal({"E001", "E002", "E006", "E007", "E008"}, Column(all.gexPerson, "code"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ChooserFlagsEmployeesAlreadyInTwoGroups()
        Ui.Run(Sub()
                   ' Adding member 3 to leave group 2 is expected to put E003 in both LV-A and
                   ' LV-B; the chooser must then show E003 twice with dup set to 1, and the group
                   ' codes are sorted because the test does not fix the order of those two rows.
                   Ui.Scalar("insert into TAM_ApproveLeaveCmb (groupid, cmbid) values (2, 3)")
                   Dim d = Chooser(7, "leave")
                   d.CheckBox1.Checked = False
                   Dim dup = d.gexPerson.Rows.Cast(Of DataGridViewRow).Where(Function(r) CType(r.DataBoundItem, DataRowView)("dup").ToString = "1")
                   Assert.Equal({"E003", "E003"}, dup.Select(Function(r) CType(r.DataBoundItem, DataRowView)("code").ToString).ToArray)
                   Assert.Equal({"LV-A", "LV-B"}, dup.Select(Function(r) CType(r.DataBoundItem, DataRowView)("groupcode").ToString).OrderBy(Function(s) s).ToArray)
               End Sub)
    End Sub

    ''' <summary>
    ''' With iCmb 2 the list holds units: the ticked box leaves only U23, which has no group, and
    ''' unticking shows U21 and U22 in OT-U with an empty group code for U23.
    ''' </summary>
    <Fact>
    Public Sub ChooserListsUnitsWithTheirGroups()
        Ui.Run(Sub()
                   Dim d = Chooser(2, "ot")
                   Assert.Equal({"U23"}, Column(d.gexPerson, "code"))
                   d.CheckBox1.Checked = False
                   Assert.Equal({"U21", "U22", "U23"}, Column(d.gexPerson, "code"))
                   Assert.Equal({"OT-U", "OT-U", ""}, Column(d.gexPerson, "groupcode"))
               End Sub)
    End Sub

    ''' <summary>
    ''' Loads company 1's approval groups, ordered by code, into a DataSet table named navigation
    ''' and binds it to the tree, then shows the dialog and calls Ui.Pump before it is used.
    ''' </summary>
    Private Shared Function Copier(otLeave As String) As frmCopyTo
        Dim ds As New DataSet
        Dim da As New Mydata(0, "")
        da.GetDataset(ds, "select * from TAM_ApproveGroup where companyid = 1 order by groupcode", "navigation")
        Dim d As New frmCopyTo(1)
        d.m_OtLeave = otLeave
        d.gexTree.SetDataBinding(ds, "navigation")
        d.Show()
        Ui.Pump()
        Return d
    End Function

    ''' <summary>
    ''' Copying with nothing ticked must refuse with a message; once OT-A is ticked, Ui.Answer is
    ''' set before each later click to give the reply to the overwrite question that click may
    ''' raise.
    ''' </summary>
    <Fact>
    Public Sub CopyRefusesNothingTickedAndAsksBeforeReplacing()
        Ui.Run(Sub()
                   Dim d = Copier("ot")
                   d.ToolStripMenuItemTimeInout.PerformClick()
                   Assert.Equal({"กรุณาเลือกรายการที่ต้องการ Copy"}, Ui.Messages.ToArray)
                   Tick(d.gexTree, "groupcode", "OT-A")
                   d.ToolStripMenuItemTimeInout.PerformClick()
                   Ui.Answer(DialogResult.Yes)
                   ' Removing OT-A's copied member rows lets the next copy, answered Yes, be seen
                   ' to rebuild them: afterwards there must still be one OT-A group, now with two
                   ' member rows.
                   Ui.Scalar("delete from TAM_ApproveTimeInoutCmb where groupid = (select groupid from TAM_ApproveTimeInoutGroup where groupcode='OT-A')")
                   d.ToolStripMenuItemTimeInout.PerformClick()
                   Assert.Contains("รหัสการอนุมัติ มีอยู่แล้ว : OT-A" & vbCrLf & "คุณต้องการ Copy ทับหรือไม่ ?", Ui.Messages)
                   Assert.Equal(1L, CLng(Ui.Scalar("select count(*) from TAM_ApproveTimeInoutGroup where groupcode='OT-A'")))
                   Dim id = Ui.Scalar("select groupid from TAM_ApproveTimeInoutGroup where groupcode='OT-A'")
                   Assert.Equal(2L, CLng(Ui.Scalar("select count(*) from TAM_ApproveTimeInoutCmb where groupid=" & id)))
                   ' Answered No, the copy must leave the existing group as it is, which the
                   ' remark set just before shows.
                   Ui.Answer(DialogResult.No)
                   Ui.Scalar("update TAM_ApproveTimeInoutGroup set remark='kept' where groupcode='OT-A'")
                   d.ToolStripMenuItemTimeInout.PerformClick()
                   Assert.Equal("kept", Ui.Scalar("select remark from TAM_ApproveTimeInoutGroup where groupcode='OT-A'"))
               End Sub)
    End Sub

End Class
