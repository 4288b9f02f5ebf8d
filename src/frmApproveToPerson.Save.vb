' Saves one approval group for the module named in m_OtLeave, with the module's configuration
' flags, its cmb rows and an audit log row. It first commits any pending edit and runs
' _BeforeSave, then writes the cross-company and HR-alert flags through their own connections.
' After that it runs the group insert, update or delete, the case-specific column updates, the cmb
' rewrite, the navigation reload and the log insert inside one transaction on a second connection.
' The Text comparison option makes every module test, and the Like checks on error text at the
' end, ignore case. The Boolean result is False after a committed save and True when the save
' stopped or failed.
Option Compare Text
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.Linq

Imports ApproveForm.Class_ReportObject
Imports ApproveForm.Class_ReportObject.ClassAll_ReportObject
Imports ApproveForm.ReportAll
Imports ApproveForm.Class_Brivetia

Imports Janus.Windows.GridEX

Imports Tiger.Constant
Imports Tiger.MyControl
Imports Tiger.Sys
Imports System.Runtime.InteropServices
Partial Public Class frmApproveToPerson
    Inherits Form

    ''' <summary>
    ''' Returns True when the caller should treat the save as not done: a data error, a failed
    ''' configuration write, or any exception caught at the end. False is returned only after the
    ''' commit and the success message.
    ''' </summary>
    Private Function SaveData() As Boolean
        Try

            ' Position -1 means the binding source has no current row, so there is no pending edit
            ' to end and _BeforeSave runs directly.
            If pos_da.Position = -1 Then
                _BeforeSave()
            Else
                pos_da.EndCurrentEdit()
                ' The pending edit is pushed into the DataRow before the error check, so
                ' HasDataError sees the values just typed; on an error nothing is written and True
                ' is returned.
                If HasDataError() Then Return True

                _BeforeSave()
            End If


            ' When Ck_TypeProgram_Eco is 3 the cross-company flag is left untouched. Otherwise the
            ' update has no WHERE clause, so CheckBox2 is written to every row of
            ' TAM_ConfigProgramTime.
            If Ck_TypeProgram_Eco <> 3 Then
                Try

                    cExecute = New connExecute()
                    ' This update and the HR-alert update below each use their own new
                    ' connExecute, not the transaction opened later, so they stay written even if
                    ' the group save after them rolls back.
                    cmdsqlStr = " Update TAM_ConfigProgramTime set ShowAllCompany = ?  " 'บันทึก Config
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    ' The checkbox is turned into 1 or 0 before being passed under the "B" type
                    ' code; the same pattern is used for every flag in this method.
                    If CheckBox2.Checked Then
                        cExecute.sqlParameter_Value("@p1", "B", 1)
                    Else
                        cExecute.sqlParameter_Value("@p1", "B", 0)
                    End If

                    cExecute.ExecuteNonQuery()
                Catch ex As Exception
                    If Lang = "T" Then
                        MsgBox("ตั้งค่า อนุมัติข้ามบริษัทไม่ได้ : " + ControlChars.NewLine + ex.Message)
                    Else
                        MsgBox("Can not set across the company : " + ControlChars.NewLine + ex.Message)
                    End If
                    ' Returning here skips the whole group save; the user has already seen the
                    ' reason in the message box.
                    Return True
                End Try
            End If

            ' Each module writes its own CkHR_Alert column of TAM_SETUPCompany for the current
            ' company. For "allegro" and "fenlador" no alert column is written at all.
            If m_OtLeave = "leave" Then

                Try

                    cExecute = New connExecute()
                    ' The company id is appended to the text rather than passed as a parameter, so
                    ' only the one flag value is bound as @p1.
                    cmdsqlStr = "Update TAM_SETUPCompany set CkHR_Alert =?  Where id_company=" & m_CompanyID 'บันทึก Config
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    If CheckBox1.Checked Then
                        cExecute.sqlParameter_Value("@p1", "B", 1)
                    Else
                        cExecute.sqlParameter_Value("@p1", "B", 0)
                    End If

                    cExecute.ExecuteNonQuery()
                Catch ex As Exception
                    If Lang = "T" Then
                        MsgBox("ตั้งค่า Hr อนุมัติไม่ได้เพราะ : " + ControlChars.NewLine + ex.Message)
                    Else
                        MsgBox("Can not set Hr Approve : " + ControlChars.NewLine + ex.Message)
                    End If
                    Return True
                End Try

            ElseIf m_OtLeave = "ot" Then

                Try

                    cExecute = New connExecute()
                    cmdsqlStr = " Update TAM_SETUPCompany set  CkHR_AlertOT =?     Where id_company=" & m_CompanyID 'บันทึก Config

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    If CheckBox1.Checked Then
                        cExecute.sqlParameter_Value("@p1", "B", 1)
                    Else
                        cExecute.sqlParameter_Value("@p1", "B", 0)
                    End If

                    cExecute.ExecuteNonQuery()
                Catch ex As Exception
                    If Lang = "T" Then
                        MsgBox("ตั้งค่า Hr อนุมัติไม่ได้เพราะ : " + ControlChars.NewLine + ex.Message)
                    Else
                        MsgBox("Can not set Hr Approve : " + ControlChars.NewLine + ex.Message)
                    End If
                    Return True
                End Try

            ElseIf m_OtLeave = "cost" Then

                Try

                    cExecute = New connExecute()
                    cmdsqlStr = " Update TAM_SETUPCompany set  CkHR_AlertExpenses =?     Where id_company=" & m_CompanyID 'บันทึก Config

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    If CheckBox1.Checked Then
                        cExecute.sqlParameter_Value("@p1", "B", 1)
                    Else
                        cExecute.sqlParameter_Value("@p1", "B", 0)
                    End If

                    cExecute.ExecuteNonQuery()
                Catch ex As Exception
                    If Lang = "T" Then
                        MsgBox("ตั้งค่า Hr อนุมัติไม่ได้เพราะ : " + ControlChars.NewLine + ex.Message)
                    Else
                        MsgBox("Can not set Hr Approve : " + ControlChars.NewLine + ex.Message)
                    End If
                    Return True
                End Try

            ElseIf m_OtLeave = "welfare" Then

                Try

                    cExecute = New connExecute()
                    cmdsqlStr = " Update TAM_SETUPCompany set CkHR_AlertWelfare =?     Where id_company=" & m_CompanyID 'บันทึก Config

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    If CheckBox1.Checked Then
                        cExecute.sqlParameter_Value("@p1", "B", 1)
                    Else
                        cExecute.sqlParameter_Value("@p1", "B", 0)
                    End If

                    cExecute.ExecuteNonQuery()
                Catch ex As Exception
                    If Lang = "T" Then
                        MsgBox("ตั้งค่า Hr อนุมัติไม่ได้เพราะ : " + ControlChars.NewLine + ex.Message)
                    Else
                        MsgBox("Can not set Hr Approve : " + ControlChars.NewLine + ex.Message)
                    End If
                    Return True
                End Try
            ElseIf m_OtLeave = "allowance" Then

                Try

                    cExecute = New connExecute()
                    cmdsqlStr = " Update TAM_SETUPCompany set CkHR_AlertAllowance =?     Where id_company=" & m_CompanyID 'บันทึก Config

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    If CheckBox1.Checked Then
                        cExecute.sqlParameter_Value("@p1", "B", 1)
                    Else
                        cExecute.sqlParameter_Value("@p1", "B", 0)
                    End If

                    cExecute.ExecuteNonQuery()
                Catch ex As Exception
                    If Lang = "T" Then
                        MsgBox("ตั้งค่า Hr อนุมัติไม่ได้เพราะ : " + ControlChars.NewLine + ex.Message)
                    Else
                        MsgBox("Can not set Hr Approve : " + ControlChars.NewLine + ex.Message)
                    End If
                    Return True
                End Try
            ElseIf m_OtLeave = "allegro" Then
            ElseIf m_OtLeave = "fenlador" Then
            ElseIf m_OtLeave = "income" Then
                Try

                    cExecute = New connExecute()
                    cmdsqlStr = " Update TAM_SETUPCompany set CkHR_AlertIncome =?     Where id_company=" & m_CompanyID 'บันทึก Config

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    If CheckBox1.Checked Then
                        cExecute.sqlParameter_Value("@p1", "B", 1)
                    Else
                        cExecute.sqlParameter_Value("@p1", "B", 0)
                    End If

                    cExecute.ExecuteNonQuery()
                Catch ex As Exception
                    If Lang = "T" Then
                        MsgBox("ตั้งค่า Hr อนุมัติไม่ได้เพราะ : " + ControlChars.NewLine + ex.Message)
                    Else
                        MsgBox("Can not set Hr Approve : " + ControlChars.NewLine + ex.Message)
                    End If
                    Return True
                End Try
            ElseIf m_OtLeave = "trainning" Then
                Try

                    cExecute = New connExecute()
                    cmdsqlStr = " Update TAM_SETUPCompany set CkHR_AlertTrainning=?     Where id_company=" & m_CompanyID 'บันทึก Config

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    If CheckBox1.Checked Then
                        cExecute.sqlParameter_Value("@p1", "B", 1)
                    Else
                        cExecute.sqlParameter_Value("@p1", "B", 0)
                    End If

                    cExecute.ExecuteNonQuery()
                Catch ex As Exception
                    If Lang = "T" Then
                        MsgBox("ตั้งค่า Hr อนุมัติไม่ได้เพราะ : " + ControlChars.NewLine + ex.Message)
                    Else
                        MsgBox("Can not set Hr Approve : " + ControlChars.NewLine + ex.Message)
                    End If
                    Return True
                End Try
            Else
                ' This branch covers every module value not matched above. The time in/out alert
                ' is written only when CheckBox1 is shown, so a hidden checkbox leaves the stored
                ' flag unchanged.
                If CheckBox1.Visible Then
                    Try

                        cExecute = New connExecute()
                        cmdsqlStr = " Update TAM_SETUPCompany set  CkHR_AlertTimeInOut=?     Where id_company=" & m_CompanyID 'บันทึก Config

                        cExecute.sqlStr = cmdsqlStr
                        cExecute.cmdConnection()

                        If CheckBox1.Checked Then
                            cExecute.sqlParameter_Value("@p1", "B", 1)
                        Else
                            cExecute.sqlParameter_Value("@p1", "B", 0)
                        End If

                        cExecute.ExecuteNonQuery()
                    Catch ex As Exception
                        If Lang = "T" Then
                            MsgBox("ตั้งค่า Hr อนุมัติไม่ได้เพราะ : " + ControlChars.NewLine + ex.Message)
                        Else
                            MsgBox("Can not set Hr Approve : " + ControlChars.NewLine + ex.Message)
                        End If
                        Return True
                    End Try
                End If
            End If

            ' logTable records ADD, UPDATE or DEL for the audit row. blDeleted remembers a delete,
            ' because once AcceptChanges runs the deleted row no longer exists to be asked.
            Dim logTable As String = ""
            Dim blDeleted As Boolean = False
            ' Only the first row of TAM_Approvegroup is saved, so the form holds a single group
            ' row at a time.
            With ds_DataLoad.Tables("TAM_Approvegroup").Rows(0)
                Dim groupid As Integer
                ' The form's default indexer, given the row state, returns the connection for this
                ' save. No sqlStr is set before the first ExecuteNonQuery, so the statement for
                ' that state must already be on the returned connection.
                Dim cn As connExecute = Me(.RowState)

                Try
                    ' Everything from the group statement through the log insert shares this
                    ' transaction. It is committed at the end of the block and rolled back in both
                    ' handlers below.
                    cn.BeginTransaction()
                    Select Case .RowState
                        ' A new group has no key yet, so groupid stays 0 here and is filled from
                        ' @@identity after the insert runs.
                        Case DataRowState.Added
                            logTable = "ADD"
                            cn.parameter("@p1", txt_groupcode.Text.Trim)
                            cn.parameter("@p2", mcc_PersonID1.Value)
                            cn.parameter("@p3", mcc_PersonID2.Value)
                            cn.parameter("@p4", mcc_PersonID3.Value)
                            cn.parameter("@p5", txt_remark.Text.Trim)
                            cn.parameter("@p6", m_CompanyID)
                            cn.parameter("@p7", mcc_PersonID4.Value)
                            cn.parameter("@p8", mcc_PersonID5.Value)
                            cn.parameter("@p9", mcc_PersonID6.Value)
                            ' For allegro the five viewer persons follow the nine common values as
                            ' @p10 to @p14.
                            If m_OtLeave = "allegro" Then
                                cn.parameter("@p10", mcc_ViewPersonID1.Value)
                                cn.parameter("@p11", mcc_ViewPersonID2.Value)
                                cn.parameter("@p12", mcc_ViewPersonID3.Value)
                                cn.parameter("@p13", mcc_ViewPersonID4.Value)
                                cn.parameter("@p14", mcc_ViewPersonID5.Value)
                            End If
                            ' For OT the two viewer persons are added only under one
                            ' TypeCaseProcess value, so the OT insert statement for that case
                            ' takes eleven values and for other cases nine.
                            If m_OtLeave = "ot" Then
                                If Sys.TypeCaseProcess = TypeCaseProcess.คิมเบอร์ลี่ย์_คล๊าค_ประเทศไทยจำกัด_283 Then
                                    cn.parameter("@p10", mcc_ViewPersonID1.Value)
                                    cn.parameter("@p11", mcc_ViewPersonID2.Value)
                                End If
                            End If

                        ' Unchanged shares the parameter setup with Modified and still counts as
                        ' UPDATE in the log, but the row-state test further down skips executing
                        ' the statement for it.
                        Case DataRowState.Unchanged, DataRowState.Modified
                            logTable = "UPDATE"
                            ' The key is read from the Original version, so the statement targets
                            ' the row as it was loaded even if the grid changed the current
                            ' groupid.
                            groupid = .Item("groupid", DataRowVersion.Original)
                            cn.parameter("@p1", txt_groupcode.Text.Trim)
                            cn.parameter("@p2", mcc_PersonID1.Value)
                            cn.parameter("@p3", mcc_PersonID2.Value)
                            cn.parameter("@p4", mcc_PersonID3.Value)
                            cn.parameter("@p5", txt_remark.Text.Trim)
                            cn.parameter("@p6", m_CompanyID)
                            cn.parameter("@p7", mcc_PersonID4.Value)
                            cn.parameter("@p8", mcc_PersonID5.Value)
                            cn.parameter("@p9", mcc_PersonID6.Value)
                            ' Without viewer columns the key is the tenth value. In the allegro
                            ' module it moves to @p15 and in the คิมเบอร์ลี่ย์_คล๊าค_ประเทศไทยจำกัด_283 OT case to @p12,
                            ' after the viewers, so the statement for those modules must list the
                            ' viewers before the key.
                            cn.parameter("@p10", groupid)
                            If m_OtLeave = "allegro" Then
                                cn.parameter("@p10", mcc_ViewPersonID1.Value)
                                cn.parameter("@p11", mcc_ViewPersonID2.Value)
                                cn.parameter("@p12", mcc_ViewPersonID3.Value)
                                cn.parameter("@p13", mcc_ViewPersonID4.Value)
                                cn.parameter("@p14", mcc_ViewPersonID5.Value)
                                cn.parameter("@p15", groupid)
                            End If
                            If m_OtLeave = "ot" Then
                                If Sys.TypeCaseProcess = TypeCaseProcess.คิมเบอร์ลี่ย์_คล๊าค_ประเทศไทยจำกัด_283 Then
                                    cn.parameter("@p10", mcc_ViewPersonID1.Value)
                                    cn.parameter("@p11", mcc_ViewPersonID2.Value)
                                    cn.parameter("@p12", groupid)
                                End If
                            End If

                        ' A delete binds only the key as @p1, so the delete statement held by the
                        ' connection must take exactly one value.
                        Case DataRowState.Deleted
                            logTable = "DEL"
                            blDeleted = True
                            ' A deleted DataRow throws when its Current version is read, so the
                            ' key can only come from the Original version.
                            groupid = .Item("groupid", DataRowVersion.Original)
                            cn.parameter("@p1", groupid)
                    End Select

                    ' Unchanged rows send no statement. The later steps still run for them, so
                    ' saving an untouched group can still rewrite cmb rows and writes a log row.
                    If ds_DataLoad.Tables("TAM_Approvegroup").Rows(0).RowState <> DataRowState.Unchanged Then
                        cn.ExecuteNonQuery()

                    End If
                    ' The identity query runs on the same connection and transaction just after
                    ' the insert, and parameters are cleared so the nine or more insert values are
                    ' not sent with it. The new key then drives the case updates, the cmb inserts
                    ' and the log row.
                    If ds_DataLoad.Tables("TAM_Approvegroup").Rows(0).RowState = DataRowState.Added Then
                        cn.sqlStr = "select @@identity"
                        cn.cmdTxt()
                        cn.parameterClear()
                        groupid = CInt(cn.ExecuteScalar)
                    End If
                    ' Under one TypeCaseProcess value the leave group also stores an approve
                    ' pattern and a numeric setting. The setting comes from ComboBox1 text through
                    ' Val, so "2" gives 2, "3 days" gives 3 and an empty box gives 0.
                    If Sys.TypeCaseProcess = TypeCaseProcess.PMK_30 AndAlso m_OtLeave = "leave" Then
                        If ds_DataLoad.Tables("TAM_Approvegroup").Rows(0).RowState <> DataRowState.Deleted Then
                            cn.sqlStr = "update TAM_ApproveLeaveGroup set pmkapprovepattern=? , JALTELIXApproveCaseLeaveSunday=? where groupid=" & groupid
                            cn.cmdTxt()
                            cn.parameterClear()
                            cn.sqlParameter_Value("@p1", "C", PMKApprovePattern)
                            cn.sqlParameter_Value("@p2", "I", Val(ComboBox1.Text))
                            cn.ExecuteNonQuery()
                            cn.parameterClear()
                        End If
                    End If
                    ' Under another TypeCaseProcess value the OT group stores the text of
                    ' txt_norrarix_engin. Deleted groups are skipped because their row is already
                    ' gone.
                    If Sys.TypeCaseProcess = TypeCaseProcess.คูโบต้าเอ็นจิ้น_136 AndAlso m_OtLeave = "ot" Then
                        If ds_DataLoad.Tables("TAM_Approvegroup").Rows(0).RowState <> DataRowState.Deleted Then
                            cn.sqlStr = "update TAM_ApproveGroup set Email_NorrarixEngine=? where groupid=" & groupid
                            cn.cmdTxt()
                            cn.parameterClear()
                            cn.sqlParameter_Value("@p1", "NV", txt_norrarix_engin.Text)
                            cn.ExecuteNonQuery()
                            cn.parameterClear()
                        End If
                    End If
                    ' For the trainning module with IsAOT the same text box is saved into aot_2 of
                    ' the trainning group table. Unlike the blocks around it, this step does not
                    ' check the row state.
                    If m_OtLeave = "trainning" AndAlso IsAOT Then
                        cn.sqlStr = "update TAM_ApproveTrainningGroup set aot_2=? where groupid=" & groupid
                        cn.cmdTxt()
                        cn.parameterClear()
                        cn.sqlParameter_Value("@p1", "NV", txt_norrarix_engin.Text)
                        cn.ExecuteNonQuery()
                        cn.parameterClear()
                    End If


                    If Sys.TypeCaseProcess = TypeCaseProcess.โคเบลโก้_233 Then
                        ' For โคเบลโก้_233 the notsendmail flag exists only for OT, leave and time
                        ' in/out. Other modules never reach the update, so a table without the
                        ' column is never touched.
                        If m_OtLeave = "ot" OrElse m_OtLeave = "leave" OrElse m_OtLeave = "timeinout" Then

                            ' The table updated is picked from the module, and chkFenlador is
                            ' bound as the flag. The cleared parameters let one flag value be
                            ' bound as @p1 each time.
                            If ds_DataLoad.Tables("TAM_Approvegroup").Rows(0).RowState <> DataRowState.Deleted Then
                                If m_OtLeave = "ot" Then
                                    cn.sqlStr = "update TAM_ApproveGroup set notsendmail=? where groupid=" & groupid
                                ElseIf m_OtLeave = "leave" Then
                                    cn.sqlStr = "update TAM_ApproveLeaveGroup set notsendmail=? where groupid=" & groupid
                                ElseIf m_OtLeave = "timeinout" Then
                                    cn.sqlStr = "update TAM_ApproveTimeInOutGroup set notsendmail=? where groupid=" & groupid
                                End If
                                cn.cmdTxt()
                                cn.parameterClear()
                                cn.sqlParameter_Value("@p1", "B", chkFenlador.Checked)
                                cn.ExecuteNonQuery()
                                cn.parameterClear()
                            End If
                        End If
                    End If

                    ' The cmb rows are deleted when the cmb table has changes or the group is
                    ' being deleted. For example, a modified group with untouched cmbs skips this,
                    ' while a deleted group with untouched cmbs still clears its cmb rows.
                    If ds_DataLoad.Tables("TAM_ApprovecmbShow").GetChanges Is Nothing AndAlso ds_DataLoad.Tables("TAM_Approvegroup").Rows(0).RowState <> DataRowState.Deleted Then

                    Else
                        'delete cmb
                        If m_OtLeave = "ot" Then
                            cn.sqlStr = "delete TAM_ApproveCmb where groupid=?"
                        ElseIf m_OtLeave = "cost" Then
                            cn.sqlStr = "delete TAM_ApproveExpensesCmb where groupid=?"
                        ElseIf m_OtLeave = "leave" Then
                            cn.sqlStr = "delete TAM_ApproveLeaveCmb where groupid=?"
                        ElseIf m_OtLeave = "welfare" Then
                            cn.sqlStr = "delete TAM_ApproveWelfareCmb where groupid=?"
                        ElseIf m_OtLeave = "allowance" Then
                            cn.sqlStr = "delete TAM_ApproveAllowanceCmb where groupid=?"
                        ElseIf m_OtLeave = "trainning" Then
                            cn.sqlStr = "delete TAM_ApproveTrainningCmb where groupid=?"
                        ElseIf m_OtLeave = "allegro" Then
                            cn.sqlStr = "delete TAM_ApproveAllegroCmb where groupid=?"
                        ElseIf m_OtLeave = "fenlador" Then
                            cn.sqlStr = "delete TAM_ApproveFenladorCmb where groupid=?"
                        ElseIf m_OtLeave = "income" Then
                            cn.sqlStr = "delete PRM_ApproveIncomeCmb where groupid=?"
                        Else
                            ' Any module value not listed, including timeinout, falls through to
                            ' the time in/out cmb table. The insert and reload chains below follow
                            ' the same order and fallback.
                            cn.sqlStr = "delete TAM_ApproveTimeInoutCmb where groupid=?"
                        End If
                        cn.cmdTxt()
                        cn.parameterClear()
                        cn.sqlParameter_Value("@p1", "NM", groupid)
                        cn.ExecuteNonQuery()
                    End If


                    ' Inserting needs cmb changes and a group that is not being deleted, the
                    ' mirror of the delete test above. Together the two tests replace the whole
                    ' cmb set: delete everything for the group, then insert every current row.
                    If ds_DataLoad.Tables("TAM_ApprovecmbShow").GetChanges Is Nothing OrElse ds_DataLoad.Tables("TAM_Approvegroup").Rows(0).RowState = DataRowState.Deleted Then

                    Else
                        'Insert cmb
                        If m_OtLeave = "ot" Then
                            cn.sqlStr = "insert into TAM_Approvecmb(groupid,cmbid) values (?,?)"
                        ElseIf m_OtLeave = "cost" Then
                            cn.sqlStr = "insert into TAM_ApproveExpensesCmb(groupid,cmbid) values (?,?)"
                        ElseIf m_OtLeave = "leave" Then
                            cn.sqlStr = "insert into TAM_ApproveLeaveCmb(groupid,cmbid) values (?,?)"
                        ElseIf m_OtLeave = "welfare" Then
                            cn.sqlStr = "insert into TAM_ApproveWelfareCmb(groupid,cmbid) values (?,?)"
                        ElseIf m_OtLeave = "allowance" Then
                            cn.sqlStr = "insert into TAM_ApproveAllowanceCmb(groupid,cmbid) values (?,?)"
                        ElseIf m_OtLeave = "trainning" Then
                            cn.sqlStr = "insert into TAM_ApproveTrainningCmb(groupid,cmbid) values (?,?)"
                        ElseIf m_OtLeave = "allegro" Then
                            cn.sqlStr = "insert into TAM_ApproveAllegroCmb(groupid,cmbid) values (?,?)"
                        ElseIf m_OtLeave = "fenlador" Then
                            cn.sqlStr = "insert into TAM_ApprovefenladorCmb(groupid,cmbid) values (?,?)"
                        ElseIf m_OtLeave = "income" Then
                            cn.sqlStr = "insert into PRM_ApproveIncomeCmb(groupid,cmbid) values (?,?)"
                        Else
                            cn.sqlStr = "insert into TAM_ApproveTimeInoutCmb(groupid,cmbid) values (?,?)"
                        End If
                        cn.cmdTxt()
                        cn.parameterClear()
                        cn.sqlParameter_Value("@p1", "NM", groupid)
                        ' @p2 is created empty once, and only its value is replaced per row, so
                        ' each ExecuteNonQuery reuses the same two parameters.
                        cn.sqlParameter_Value("@p2", "NM", Nothing)
                        Dim r As DataRow
                        ' CurrentRows leaves out rows marked deleted in the cmb table, so removed
                        ' cmbs are not inserted again after the delete above.
                        Dim rows As DataRow() = ds_DataLoad.Tables("TAM_ApprovecmbShow").Select("", "", DataViewRowState.CurrentRows)
                        For Each r In rows
                            cn.parameter("@p2", r.Item("cmbid"))
                            cn.ExecuteNonQuery()
                        Next
                    End If

                    ' After a save that is not a delete, the group row is read back into the
                    ' navigation table. OverwriteChanges makes the stored values, including a new
                    ' groupid, replace whatever the navigation table held.
                    If ds_DataLoad.Tables("TAM_Approvegroup").Rows(0).RowState <> DataRowState.Deleted Then
                        Dim sqlStr As String
                        If m_OtLeave = "ot" Then
                            sqlStr = "select * from TAM_ApproveGroup where companyid = " & m_CompanyID
                        ElseIf m_OtLeave = "cost" Then
                            sqlStr = "select * from TAM_ApproveExpensesGroup where companyid = " & m_CompanyID
                        ElseIf m_OtLeave = "leave" Then
                            sqlStr = "select * from TAM_ApproveLeaveGroup where companyid = " & m_CompanyID
                        ElseIf m_OtLeave = "welfare" Then
                            sqlStr = "select * from TAM_ApproveWelfareGroup where companyid = " & m_CompanyID
                        ElseIf m_OtLeave = "allowance" Then
                            sqlStr = "select * from TAM_ApproveAllowanceGroup where companyid = " & m_CompanyID
                        ElseIf m_OtLeave = "trainning" Then
                            sqlStr = "select * from TAM_ApproveTrainningGroup where companyid = " & m_CompanyID
                        ElseIf m_OtLeave = "allegro" Then
                            sqlStr = "select * from TAM_ApproveAllegroGroup where companyid = " & m_CompanyID
                        ElseIf m_OtLeave = "fenlador" Then
                            sqlStr = "select * from TAM_ApproveFenladorGroup where companyid = " & m_CompanyID
                        ElseIf m_OtLeave = "income" Then
                            sqlStr = "select * from PRM_ApproveIncomeGroup where companyid = " & m_CompanyID
                        Else
                            sqlStr = "select * from TAM_ApproveTimeInoutGroup where companyid = " & m_CompanyID
                        End If
                        ' The group code is put straight into the text, so single quotes are
                        ' doubled: a code of AB'1 becomes 'AB''1'.
                        sqlStr += " and groupcode='" & txt_groupcode.Text.Trim.Replace("'", "''") & "'"
                        cn.parameterClear()
                        ds_Navigation.Load(cn.ExecuteReader(sqlStr), LoadOption.OverwriteChanges, "navigation")
                    End If


                    ' The log stores the company's Thai name rather than its id. It is looked up
                    ' from a freshly loaded company table, and the name stays empty if the lookup
                    ' fails.
                    Dim user, Company As String
                    Dim InsertLOG As Integer = 0
                    user = LoginUserID
                    Company = "" 'ตรวจสอบจาก companyid
                    Dim ds As New DataSet
                    LoadTableMaster.COM_Company(ds, da_Table)
                    Try
                        ' When no company row matches, rowX(0) throws and the empty catch keeps
                        ' Company as an empty string. The & "" turns a DBNull name into an empty
                        ' string.
                        Dim rowX() As DataRow = ds.Tables("com_company").Select("id_company=" & m_CompanyID)
                        Company = rowX(0).Item("company_namet") & ""
                    Catch ex As Exception

                    End Try
                    'บันทึก LOG
                    Try
                        ' The log reads the log* fields, not the controls, for the group values.
                        ' It writes the module, the action word and both checkbox flags, and the
                        ' creation time is taken from the server's GETDATE.
                        Dim sqlInsertLog As String = "INSERT INTO TAM_ApproveGroup_LOG([CreateDate],[CreateBy],[Module],[groupid],[groupcode],[personid1],[personid2],[personid3],[personid4],[personid5],[personid6],[remark],[companyid],[Action],ckHRApprove,ckCrossCompany) " & _
                          " VALUES(GETDATE(),?,?,?,?,?,?,?,?,?,?,?,?,?,?,?);select scope_identity()"
                        cn.sqlStr = sqlInsertLog
                        cn.cmdTxt()
                        cn.parameterClear()
                        cn.sqlParameter_Value("@p1", "NV", LoginUser)
                        cn.sqlParameter_Value("@p2", "NV", m_OtLeave)
                        cn.sqlParameter_Value("@p3", "I", groupid)
                        cn.sqlParameter_Value("@p4", "NV", logGroupCode)
                        cn.sqlParameter_Value("@p5", "NV", logPerson1)
                        cn.sqlParameter_Value("@p6", "NV", logPerson2)
                        cn.sqlParameter_Value("@p7", "NV", logPerson3)
                        cn.sqlParameter_Value("@p8", "NV", logPerson4)
                        cn.sqlParameter_Value("@p9", "NV", logPerson5)
                        cn.sqlParameter_Value("@p10", "NV", logPerson6)
                        cn.sqlParameter_Value("@p11", "NV", logRemark)
                        cn.sqlParameter_Value("@p12", "NV", Company)
                        cn.sqlParameter_Value("@p13", "NV", logTable)
                        ' The logged flags are the checkbox states at save time, matching what was
                        ' written to the configuration tables earlier in this method.
                        If CheckBox1.Checked Then
                            cn.sqlParameter_Value("@p14", "B", 1)
                        Else
                            cn.sqlParameter_Value("@p14", "B", 0)
                        End If
                        If CheckBox2.Checked Then
                            cn.sqlParameter_Value("@p15", "B", 1)
                        Else
                            cn.sqlParameter_Value("@p15", "B", 0)
                        End If

                        ' The log insert runs in the same transaction, but its exceptions are
                        ' swallowed, so a failed log row neither rolls back the group save nor
                        ' reaches the user.
                        InsertLOG = cn.ExecuteScalar
                    Catch ex As Exception

                    End Try
                    cn.parameterClear()

                    ' The commit is reached only when every step above ran without an exception
                    ' escaping to the handlers below.
                    cn.Commit()

                Catch ex As DBConcurrencyException
                    cn.Rollback()
                    Throw ex
                Catch ex As Exception
                    cn.Rollback()
                    Throw ex
                Finally
                End Try

                ' Looks up the saved groupid in the tree grid, converted to Decimal for the
                ' comparison. This runs after the commit and outside the transaction.
                If gexTree.Find(gexTree.RootTable.Columns("groupid"), ConditionOperator.Equal, CDec(groupid), -1, 1) Then
                End If

            End With


            Try
                ' Accepting changes marks the saved row Unchanged, or removes it after a delete,
                ' so a second save of the same form finds no pending insert or delete.
                ds_DataLoad.Tables("TAM_Approvegroup").AcceptChanges()
                If blDeleted Then
                    MsgBox(TMsg.ลบข้อมูลเสร็จเรียบร้อย, MsgBoxStyle.Information)
                Else
                    MsgBox(TMsg.บันทึกเสร็จเรียบร้อย, MsgBoxStyle.Information)
                End If

            Catch ex As Exception
                MsgBox(ex.StackTrace)
                Throw ex
            End Try

            ' False tells the caller the group was committed and the user was told so.
            Return False

        Catch ex As Exception
            ' With Text comparison these patterns match any case of the word. Errors whose text
            ' contains "duplicate", such as a unique key clash on the group code, get the
            ' duplicate-code message, and those containing "reference", such as a foreign key
            ' conflict on delete, get the data-in-use message.
            If ex.Message Like "*duplicate*" Then
                MsgBox(TMsg.มีข้อมูลซ้ำ + TMsg.รหัสนี้มีอยู่แล้ว + ControlChars.NewLine + ex.Message, MsgBoxStyle.Exclamation)
            ElseIf ex.Message Like "*reference*" Then
                MsgBox(TMsg.DataInUse & ControlChars.NewLine & ex.Message, MsgBoxStyle.Exclamation)
            Else
                MsgBox(TMsg.ไม่สามารถบันทึกได้ & ControlChars.Cr & ex.Message, MsgBoxStyle.Exclamation)
            End If
            ' Every caught error ends with True after its message, so callers can keep the form in
            ' edit mode.
            Return True

        Finally
        End Try
    End Function
End Class
