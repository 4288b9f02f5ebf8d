' Loads the approval group that is currently selected into ds_DataLoad and refreshes the controls
' that depend on it. LoadData fills two tables. TAM_ApprovecmbShow holds the group's members.
' TAM_Approvegroup holds the group's own row. The approval kind in m_OtLeave picks the table pair,
' and iCmb decides whether members are read as persons or as rows of a numbered PNM_Cmb lookup
' table. After loading, the status strip is updated. Two process types also get extra controls
' filled from the group row: a mail checkbox and six approval-level text boxes. Button_Click moves
' the grid to the group whose GroupID equals the clicked button's Tag.
Option Compare Text
Partial Public Class frmApproveToPerson
    Inherits System.Windows.Forms.Form



#Region " Variable "
#End Region

    ''' <summary>
    ''' Rebuilds both tables for the group id returned by GetGropID and company m_CompanyID. Every
    ''' kind of approval writes into the same two table names, so code that reads ds_DataLoad does
    ''' not have to change with m_OtLeave.
    ''' </summary>
    Private Sub LoadData()

        ' While chkPos_noEvent is True nothing is reloaded, and ds_DataLoad keeps whatever the
        ' last call left in it.
        If chkPos_noEvent = True Then Exit Sub
        Dim sSQL As String
        Dim Groupid As Decimal
        Try
            ' DataSet.Clear removes the rows of every table, so the previous group's members and
            ' group row do not stay mixed in with the new ones. Any exception here is swallowed,
            ' and loading goes on.
            ds_DataLoad.Clear()
        Catch ex As Exception

        End Try
        ' The group id is read once, so the member query and the group query below both use the
        ' same value.
        Groupid = GetGropID


        ' When iCmb is 7 or 11, cmbid is treated as a person id. The display name is Initial,
        ' Fname and Lname, each with Sys.Lang appended to the column name, and any null part
        ' becomes '-'. The WHERE test on PNT_Person.ResignStatus and chkDeletePerson drops any
        ' member row without a matching person, even though the join is a left outer join.
        If iCmb = 7 OrElse iCmb = 11 Then
            ' Option Compare Text makes these comparisons ignore case, so "OT" and "ot" choose the
            ' same branch. Each named kind maps to its own Cmb/Group table pair. "income" uses the
            ' PRM_ tables, and any other value falls through to the TimeInout tables.
            If m_OtLeave = "ot" Then
                sSQL = String.Format("select TAM_ApproveCmb.*,PNT_Person.personcode as code,isnull(PNM_Initial.Initial{0},'-') + ' ' +  isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') AS name,PNT_Person.personid,groupcode from TAM_ApproveCmb left outer join pnt_person on TAM_ApproveCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid left outer join TAM_ApproveGroup on TAM_ApproveCmb.groupid = TAM_ApproveGroup.groupid where TAM_ApproveGroup.companyid={1} and TAM_ApproveCmb.groupid = {2}" & " and PNT_Person.ResignStatus = 1 and PNT_Person.chkDeletePerson = 1 ", Sys.Lang, m_CompanyID, Groupid)
            ElseIf m_OtLeave = "cost" Then
                sSQL = String.Format("select TAM_ApproveExpensesCmb.*,PNT_Person.personcode as code,isnull(PNM_Initial.Initial{0},'-') + ' ' +  isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') AS name,PNT_Person.personid,groupcode from TAM_ApproveExpensesCmb left outer join pnt_person on TAM_ApproveExpensesCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid left outer join TAM_ApproveExpensesGroup on TAM_ApproveExpensesCmb.groupid = TAM_ApproveExpensesGroup.groupid where TAM_ApproveExpensesGroup.companyid={1} and TAM_ApproveExpensesCmb.groupid = {2} " & " and PNT_Person.ResignStatus = 1 and PNT_Person.chkDeletePerson = 1 ", Sys.Lang, m_CompanyID, Groupid)
            ElseIf m_OtLeave = "leave" Then
                sSQL = String.Format("select TAM_ApproveLeaveCmb.*,PNT_Person.personcode as code,isnull(PNM_Initial.Initial{0},'-') + ' ' +  isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') AS name,PNT_Person.personid,groupcode from TAM_ApproveLeaveCmb left outer join pnt_person on TAM_ApproveLeaveCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid left outer join TAM_ApproveLeaveGroup on TAM_ApproveLeaveCmb.groupid = TAM_ApproveLeaveGroup.groupid where TAM_ApproveLeaveGroup.companyid={1} and TAM_ApproveLeaveCmb.groupid = {2} " & " and PNT_Person.ResignStatus = 1 and PNT_Person.chkDeletePerson = 1 ", Sys.Lang, m_CompanyID, Groupid)
            ElseIf m_OtLeave = "welfare" Then
                sSQL = String.Format("select TAM_ApproveWelfareCmb.*,PNT_Person.personcode as code,isnull(PNM_Initial.Initial{0},'-') + ' ' +  isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') AS name,PNT_Person.personid,groupcode from TAM_ApproveWelfareCmb left outer join pnt_person on TAM_ApproveWelfareCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid left outer join TAM_ApproveWelfareGroup on TAM_ApproveWelfareCmb.groupid = TAM_ApproveWelfareGroup.groupid where TAM_ApproveWelfareGroup.companyid={1} and TAM_ApproveWelfareCmb.groupid = {2} " & " and PNT_Person.ResignStatus = 1 and PNT_Person.chkDeletePerson = 1 ", Sys.Lang, m_CompanyID, Groupid)
            ElseIf m_OtLeave = "allowance" Then
                sSQL = String.Format("select TAM_ApproveAllowanceCmb.*,PNT_Person.personcode as code,isnull(PNM_Initial.Initial{0},'-') + ' ' +  isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') AS name,PNT_Person.personid,groupcode from TAM_ApproveAllowanceCmb left outer join pnt_person on TAM_ApproveAllowanceCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid left outer join TAM_ApproveAllowanceGroup on TAM_ApproveAllowanceCmb.groupid = TAM_ApproveAllowanceGroup.groupid where TAM_ApproveAllowanceGroup.companyid={1} and TAM_ApproveAllowanceCmb.groupid = {2} " & " and PNT_Person.ResignStatus = 1 and PNT_Person.chkDeletePerson = 1 ", Sys.Lang, m_CompanyID, Groupid)
            ElseIf m_OtLeave = "trainning" Then
                sSQL = String.Format("select TAM_ApproveTrainningCmb.*,PNT_Person.personcode as code,isnull(PNM_Initial.Initial{0},'-') + ' ' +  isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') AS name,PNT_Person.personid,groupcode from TAM_ApproveTrainningCmb left outer join pnt_person on TAM_ApproveTrainningCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid left outer join TAM_ApproveTrainningGroup on TAM_ApproveTrainningCmb.groupid = TAM_ApproveTrainningGroup.groupid where TAM_ApproveTrainningGroup.companyid={1} and TAM_ApproveTrainningCmb.groupid = {2} " & " and PNT_Person.ResignStatus = 1 and PNT_Person.chkDeletePerson = 1 ", Sys.Lang, m_CompanyID, Groupid)
            ElseIf m_OtLeave = "allegro" Then
                sSQL = String.Format("select TAM_ApproveAllegroCmb.*,PNT_Person.personcode as code,isnull(PNM_Initial.Initial{0},'-') + ' ' +  isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') AS name,PNT_Person.personid,groupcode from TAM_ApproveAllegroCmb left outer join pnt_person on TAM_ApproveAllegroCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid left outer join TAM_ApproveAllegroGroup on TAM_ApproveAllegroCmb.groupid = TAM_ApproveAllegroGroup.groupid where TAM_ApproveAllegroGroup.companyid={1} and TAM_ApproveAllegroCmb.groupid = {2} " & " and PNT_Person.ResignStatus = 1 and PNT_Person.chkDeletePerson = 1 ", Sys.Lang, m_CompanyID, Groupid)
            ElseIf m_OtLeave = "fenlador" Then
                sSQL = String.Format("select TAM_ApproveFenladorCmb.*,PNT_Person.personcode as code,isnull(PNM_Initial.Initial{0},'-') + ' ' +  isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') AS name,PNT_Person.personid,groupcode from TAM_ApproveFenladorCmb left outer join pnt_person on TAM_ApproveFenladorCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid left outer join TAM_ApproveFenladorGroup on TAM_ApproveFenladorCmb.groupid = TAM_ApproveFenladorGroup.groupid where TAM_ApproveFenladorGroup.companyid={1} and TAM_ApproveFenladorCmb.groupid = {2} " & " and PNT_Person.ResignStatus = 1 and PNT_Person.chkDeletePerson = 1 ", Sys.Lang, m_CompanyID, Groupid)
            ElseIf m_OtLeave = "income" Then
                sSQL = String.Format("select PRM_ApproveIncomeCmb.*,PNT_Person.personcode as code,isnull(PNM_Initial.Initial{0},'-') + ' ' +  isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') AS name,PNT_Person.personid,groupcode from PRM_ApproveIncomeCmb left outer join pnt_person on PRM_ApproveIncomeCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid left outer join PRM_ApproveIncomeGroup on PRM_ApproveIncomeCmb.groupid = PRM_ApproveIncomeGroup.groupid where PRM_ApproveIncomeGroup.companyid={1} and PRM_ApproveIncomeCmb.groupid = {2} " & " and PNT_Person.ResignStatus = 1 and PNT_Person.chkDeletePerson = 1 ", Sys.Lang, m_CompanyID, Groupid)
            Else

                ' The fallback branch covers "timeinout" and also any value of m_OtLeave that is
                ' not listed above.
                sSQL = String.Format("select TAM_ApproveTimeInoutCmb.*,PNT_Person.personcode as code,isnull(PNM_Initial.Initial{0},'-') + ' ' +  isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') AS name,PNT_Person.personid,groupcode from TAM_ApproveTimeInoutCmb left outer join pnt_person on TAM_ApproveTimeInoutCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid left outer join TAM_ApproveTimeInoutGroup on TAM_ApproveTimeInoutCmb.groupid = TAM_ApproveTimeInoutGroup.groupid where TAM_ApproveTimeInoutGroup.companyid={1} and TAM_ApproveTimeInoutCmb.groupid = {2} " & " and PNT_Person.ResignStatus = 1 and PNT_Person.chkDeletePerson = 1 ", Sys.Lang, m_CompanyID, Groupid)
            End If
        Else
            ' For any other iCmb, the number picks the lookup table. For example, iCmb = 3 joins
            ' PNM_Cmb3 on Cmb3ID, takes code from Cmb3Code, and takes name from Cmb3name followed
            ' by Sys.Lang. This branch has no status filter, so a member with no lookup row is
            ' kept with a null name and code.
            If m_OtLeave = "ot" Then
                ' In these formats {0} is iCmb and {3} is Sys.Lang. That is the reverse of the
                ' person queries, where {0} is the language.
                sSQL = String.Format("select TAM_ApproveCmb.*,pnm_cmb{0}.Cmb{0}name{3} as name,pnm_cmb{0}.Cmb{0}Code as code,groupcode from TAM_ApproveCmb left outer join PNM_Cmb{0} on TAM_ApproveCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID left outer join TAM_ApproveGroup on TAM_ApproveCmb.groupid = TAM_ApproveGroup.groupid where TAM_ApproveGroup.companyid={1} and TAM_ApproveCmb.groupid = {2}", iCmb, m_CompanyID, Groupid, Sys.Lang)
            ElseIf m_OtLeave = "cost" Then
                sSQL = String.Format("select TAM_ApproveExpensesCmb.*,pnm_cmb{0}.Cmb{0}name{3} as name,pnm_cmb{0}.Cmb{0}Code as code,groupcode from TAM_ApproveExpensesCmb left outer join PNM_Cmb{0} on TAM_ApproveExpensesCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID left outer join TAM_ApproveExpensesGroup on TAM_ApproveExpensesCmb.groupid = TAM_ApproveExpensesGroup.groupid where TAM_ApproveExpensesGroup.companyid={1} and TAM_ApproveExpensesCmb.groupid = {2}", iCmb, m_CompanyID, Groupid, Sys.Lang)
            ElseIf m_OtLeave = "leave" Then
                sSQL = String.Format("select TAM_ApproveLeaveCmb.*,pnm_cmb{0}.Cmb{0}name{3} as name,pnm_cmb{0}.Cmb{0}Code as code,groupcode from TAM_ApproveLeaveCmb left outer join PNM_Cmb{0} on TAM_ApproveLeaveCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID left outer join TAM_ApproveLeaveGroup on TAM_ApproveLeaveCmb.groupid = TAM_ApproveLeaveGroup.groupid where TAM_ApproveLeaveGroup.companyid={1} and TAM_ApproveLeaveCmb.groupid = {2}", iCmb, m_CompanyID, Groupid, Sys.Lang)
            ElseIf m_OtLeave = "welfare" Then
                sSQL = String.Format("select TAM_ApproveWelfareCmb.*,pnm_cmb{0}.Cmb{0}name{3} as name,pnm_cmb{0}.Cmb{0}Code as code,groupcode from TAM_ApproveWelfareCmb left outer join PNM_Cmb{0} on TAM_ApproveWelfareCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID left outer join TAM_ApproveWelfareGroup on TAM_ApproveWelfareCmb.groupid = TAM_ApproveWelfareGroup.groupid where TAM_ApproveWelfareGroup.companyid={1} and TAM_ApproveWelfareCmb.groupid = {2}", iCmb, m_CompanyID, Groupid, Sys.Lang)
            ElseIf m_OtLeave = "allowance" Then
                sSQL = String.Format("select TAM_ApproveAllowanceCmb.*,pnm_cmb{0}.Cmb{0}name{3} as name,pnm_cmb{0}.Cmb{0}Code as code,groupcode from TAM_ApproveAllowanceCmb left outer join PNM_Cmb{0} on TAM_ApproveAllowanceCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID left outer join TAM_ApproveAllowanceGroup on TAM_ApproveAllowanceCmb.groupid = TAM_ApproveAllowanceGroup.groupid where TAM_ApproveAllowanceGroup.companyid={1} and TAM_ApproveAllowanceCmb.groupid = {2}", iCmb, m_CompanyID, Groupid, Sys.Lang)
            ElseIf m_OtLeave = "trainning" Then
                sSQL = String.Format("select TAM_ApproveTrainningCmb.*,pnm_cmb{0}.Cmb{0}name{3} as name,pnm_cmb{0}.Cmb{0}Code as code,groupcode from TAM_ApproveTrainningCmb left outer join PNM_Cmb{0} on TAM_ApproveTrainningCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID left outer join TAM_ApproveTrainningGroup on TAM_ApproveTrainningCmb.groupid = TAM_ApproveTrainningGroup.groupid where TAM_ApproveTrainningGroup.companyid={1} and TAM_ApproveTrainningCmb.groupid = {2}", iCmb, m_CompanyID, Groupid, Sys.Lang)
            ElseIf m_OtLeave = "allegro" Then
                sSQL = String.Format("select TAM_ApproveAllegroCmb.*,pnm_cmb{0}.Cmb{0}name{3} as name,pnm_cmb{0}.Cmb{0}Code as code,groupcode from TAM_ApproveAllegroCmb left outer join PNM_Cmb{0} on TAM_ApproveAllegroCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID left outer join TAM_ApproveAllegroGroup on TAM_ApproveAllegroCmb.groupid = TAM_ApproveAllegroGroup.groupid where TAM_ApproveAllegroGroup.companyid={1} and TAM_ApproveAllegroCmb.groupid = {2}", iCmb, m_CompanyID, Groupid, Sys.Lang)
            ElseIf m_OtLeave = "fenlador" Then
                sSQL = String.Format("select TAM_ApprovefenladorCmb.*,pnm_cmb{0}.Cmb{0}name{3} as name,pnm_cmb{0}.Cmb{0}Code as code,groupcode from TAM_ApprovefenladorCmb left outer join PNM_Cmb{0} on TAM_ApprovefenladorCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID left outer join TAM_ApprovefenladorGroup on TAM_ApprovefenladorCmb.groupid = TAM_ApprovefenladorGroup.groupid where TAM_ApprovefenladorGroup.companyid={1} and TAM_ApprovefenladorCmb.groupid = {2}", iCmb, m_CompanyID, Groupid, Sys.Lang)
            ElseIf m_OtLeave = "income" Then
                ' The income kind reads the PRM_ tables in this branch as well, the same as in the
                ' person branch.
                sSQL = String.Format("select PRM_ApproveIncomeCmb.*,pnm_cmb{0}.Cmb{0}name{3} as name,pnm_cmb{0}.Cmb{0}Code as code,groupcode from PRM_ApproveIncomeCmb left outer join PNM_Cmb{0} on PRM_ApproveIncomeCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID left outer join PRM_ApproveIncomeGroup on PRM_ApproveIncomeCmb.groupid =PRM_ApproveIncomeGroup.groupid where PRM_ApproveIncomeGroup.companyid={1} and PRM_ApproveIncomeCmb.groupid = {2}", iCmb, m_CompanyID, Groupid, Sys.Lang)

            Else
                sSQL = String.Format("select TAM_ApproveTimeInoutCmb.*,pnm_cmb{0}.Cmb{0}name{3} as name,pnm_cmb{0}.Cmb{0}Code as code,groupcode from TAM_ApproveTimeInoutCmb left outer join PNM_Cmb{0} on TAM_ApproveTimeInoutCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID left outer join TAM_ApproveTimeInoutGroup on TAM_ApproveTimeInoutCmb.groupid = TAM_ApproveTimeInoutGroup.groupid where TAM_ApproveTimeInoutGroup.companyid={1} and TAM_ApproveTimeInoutCmb.groupid = {2}", iCmb, m_CompanyID, Groupid, Sys.Lang)
            End If
        End If


        ' Every member query ends up in TAM_ApprovecmbShow, whatever its source tables were.
        da_DataLoad.GetDataset(ds_DataLoad, sSQL, "TAM_ApprovecmbShow")
        ' The group row is chosen with the same m_OtLeave mapping, and it is filtered by group id
        ' only, with no company condition.
        If m_OtLeave = "ot" Then
            sSQL = "select * from TAM_ApproveGroup where groupid = " & Groupid
        ElseIf m_OtLeave = "cost" Then
            sSQL = "select * from TAM_ApproveExpensesGroup where groupid = " & Groupid
        ElseIf m_OtLeave = "leave" Then
            sSQL = "select * from TAM_ApproveLeaveGroup where groupid = " & Groupid
        ElseIf m_OtLeave = "welfare" Then
            sSQL = "select * from TAM_ApproveWelfareGroup where groupid = " & Groupid
        ElseIf m_OtLeave = "allowance" Then
            sSQL = "select * from TAM_ApproveAllowanceGroup where groupid = " & Groupid
        ElseIf m_OtLeave = "trainning" Then
            sSQL = "select * from TAM_ApproveTrainningGroup where groupid = " & Groupid
        ElseIf m_OtLeave = "allegro" Then
            sSQL = "select * from TAM_ApproveAllegroGroup where groupid = " & Groupid
        ElseIf m_OtLeave = "fenlador" Then
            sSQL = "select * from TAM_ApprovefenladorGroup where groupid = " & Groupid
        ElseIf m_OtLeave = "income" Then
            sSQL = "select * from PRM_ApproveIncomeGroup where groupid = " & Groupid
        Else
            sSQL = "select * from TAM_ApproveTimeInoutGroup where groupid = " & Groupid
        End If
        ' Later steps read Rows(0) of this table. An empty result makes those reads throw, and
        ' their Try blocks catch the exception.
        da_DataLoad.GetDataset(ds_DataLoad, sSQL, "TAM_Approvegroup")

        Try
            ' Position is zero-based, so 1 is added. For example, the first of 12 rows shows 1/12,
            ' and the n0 format adds thousands separators. Errors are ignored, for instance when
            ' the grid has no current row.
            Sta_showrecord.Text = String.Format("รายการที่ {0:n0}/{1:n0}", gexTree.GetRow.Position + 1, gexTree.RowCount)
            Sta_showcode.Text = GetGropCode
        Catch ex As Exception
        End Try
        ' The mail checkbox is only driven from the group row for this one process type and only
        ' for the ot, leave and timeinout kinds.
        If Sys.TypeCaseProcess = TypeCaseProcess.โคเบลโก้_233 Then
            If m_OtLeave = "ot" OrElse m_OtLeave = "leave" OrElse m_OtLeave = "timeinout" Then
                ' The checkbox is reset first. If the read below throws, for example because there
                ' is no row or the value is DBNull and CBool fails, the box shows False instead of
                ' the previous group's value.
                chkFenlador.Checked = False
                Try
                    chkFenlador.Checked = CBool(ds_DataLoad.Tables("TAM_Approvegroup").Rows(0)("notsendmail"))
                Catch ex As Exception
                End Try
            End If
        End If

        ' The six approval-level boxes and ComboBox1 are only used for this process type with the
        ' leave kind.
        If Sys.TypeCaseProcess = TypeCaseProcess.PMK_30 AndAlso m_OtLeave = "leave" Then 'ผู้อนุมัติ
            ComboBox1.Visible = True
            Label4.Visible = True
            ' All six boxes are emptied before they are filled. A pattern with fewer entries than
            ' the last one then leaves no stale levels.
            txtPMK1.Text = ""
            txtPMK2.Text = ""
            txtPMK3.Text = ""
            txtPMK4.Text = ""
            txtPMK5.Text = ""
            txtPMK6.Text = ""
            Dim sSplit As String
            Try
                ' Appending "" turns a null pattern into an empty string, which the check below
                ' treats as having no levels.
                sSplit = ds_DataLoad.Tables("TAM_Approvegroup").Rows(0)("pmkapprovepattern") & ""
                ' Under Mono the bound box keeps the previous group's value on a null.
                If IsDBNull(ds_DataLoad.Tables("TAM_Approvegroup").Rows(0)(ComboBox1.Tag)) Then ComboBox1.SelectedIndex = -1
                ' Exit Sub ends the whole method. Nothing runs after this block, so no later step
                ' is skipped.
                If sSplit = "" Then Exit Sub
                ' The queue hands out the boxes in level order, one for each pattern entry. For
                ' example, "A,B,C" fills txtPMK1 to txtPMK3 with A, B and C and leaves txtPMK4 to
                ' txtPMK6 empty.
                Dim Sortlevel As New Queue(Of TextBox)
                Sortlevel.Enqueue(txtPMK1)
                Sortlevel.Enqueue(txtPMK2)
                Sortlevel.Enqueue(txtPMK3)
                Sortlevel.Enqueue(txtPMK4)
                Sortlevel.Enqueue(txtPMK5)
                Sortlevel.Enqueue(txtPMK6)
                ' The split does not trim anything. Spaces around entries are kept, and ",," gives
                ' an empty entry that still uses up one box.
                Dim split As String() = sSplit.Split(","c)
                For Each s As String In split
                    ' A pattern with more than six entries makes Dequeue throw on the empty queue.
                    ' The catch below then clears every box.
                    Sortlevel.Dequeue.Text = s
                Next
            Catch ex As Exception
                ' Any failure leaves all six boxes blank rather than partly filled.
                txtPMK1.Text = ""
                txtPMK2.Text = ""
                txtPMK3.Text = ""
                txtPMK4.Text = ""
                txtPMK5.Text = ""
                txtPMK6.Text = ""
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Handler for the group buttons. The sender is cast with CType, so it must be a Button, and
    ''' its Tag holds the group id to look for.
    ''' </summary>
    Friend Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cb As Button = CType(sender, Button)
        ' Searches the GroupID column of the grid's root table for a row equal to the button's
        ' Tag.
        gexTree.Find(gexTree.RootTable.Columns("GroupID"), Janus.Windows.GridEX.ConditionOperator.Equal, cb.Tag, -1, 1)
    End Sub

End Class
