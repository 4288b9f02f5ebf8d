' Checks the approval-group form before it is saved and copies the group row into log fields.
' HasDataError runs its checks in a fixed order: group code, remark length, the approver combos,
' the viewer combos for some m_OtLeave values, and then the step numbers for the PMK_30 leave
' case. It stops at the first failure, shows a message in English when Sys.Lang is "E" and in Thai
' otherwise, moves focus to or drops down the failing control, and returns True. _BeforeSave reads
' the first TAM_Approvegroup row of ds_DataLoad into the log* fields, using the original values
' when the row is marked deleted. Option Compare Text makes the = string tests below, such as
' those on m_OtLeave and Sys.Lang, case-insensitive, while String.Equals calls stay ordinal.
Option Compare Text

Partial Public Class frmApproveToPerson
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True as soon as one check fails, after the user has seen its message. Returns False
    ''' only when every check that applies has passed. In the PMK_30 leave case it also rebuilds
    ''' PMKApprovePattern as a side effect, so a failed run can leave that field partly built.
    ''' </summary>
    Private Function HasDataError() As Boolean
        ' Remembers which approver combo failed so the shared message block after the approver
        ' checks can drop that combo down. It is only assigned together with msg.
        Dim f As Janus.Windows.GridEX.EditControls.MultiColumnCombo = Nothing
        ' In the approver section msg holds only the approver's label. An empty msg after that
        ' section is what signals that every approver passed.
        Dim msg As String = String.Empty
        'เช็ค group code
        If txt_groupcode.Text.Trim.Equals(String.Empty) Then
            If Sys.Lang = "E" Then
                msg = "Please insert : group code"
            Else
                msg = "โปรดใส่ข้อมูล : รหัสกลุ่มการอนุมัติ"
            End If

            MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txt_groupcode.Focus()
            Return True
        ElseIf txt_groupcode.Text.Trim.Length > 50 Then
            If Sys.Lang = "E" Then
                msg = "Charector over length 50 : group code"
            Else
                msg = "ข้อมูลยาวเกิน 50 ตัวอักษร : รหัสกลุ่มการอนุมัติ"
            End If

            MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txt_groupcode.Focus()
            Return True
        ElseIf txt_remark.Text.Trim.Length > 250 Then
            If Sys.Lang = "E" Then
                msg = "Charector over length 250 : remark"
            Else
                msg = "ข้อมูลยาวเกิน 250 ตัวอักษร : หมายเหตุ"
            End If

            MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txt_remark.Focus()
            Return True
        Else
            'เช็ค ผู้อนุมัติ
            If Not m_OtLeave = "welfare" AndAlso Not m_OtLeave = "allowance" Then
                ' Approver 1 is checked with False and approvers 2 to 6 with True. Any result
                ' other than Enm_JCombo.Complete counts as a failure. The ElseIf chain reports
                ' only the first failing slot, so a problem in slot 3 shows only once slots 1 and
                ' 2 pass.
                If Sys.ChkJCombo(mcc_PersonID1, False) <> Enm_JCombo.Complete Then
                    If Sys.Lang = "E" Then
                        msg = "Approve 1"
                    Else
                        msg = "ผู้อนุมัติ 1"
                    End If
                    f = mcc_PersonID1
                ElseIf Sys.ChkJCombo(mcc_PersonID2, True) <> Enm_JCombo.Complete Then
                    If Sys.Lang = "E" Then
                        msg = "Approve 2"
                    Else
                        msg = "ผู้อนุมัติ 2"
                    End If
                    f = mcc_PersonID2
                ElseIf Sys.ChkJCombo(mcc_PersonID3, True) <> Enm_JCombo.Complete Then
                    If Sys.Lang = "E" Then
                        msg = "Approve 3"
                    Else
                        msg = "ผู้อนุมัติ 3"
                    End If
                    f = mcc_PersonID3
                ElseIf Sys.ChkJCombo(mcc_PersonID4, True) <> Enm_JCombo.Complete Then
                    If Sys.Lang = "E" Then
                        msg = "Approve 4"
                    Else
                        msg = "ผู้อนุมัติ 4"
                    End If
                    f = mcc_PersonID4
                ElseIf Sys.ChkJCombo(mcc_PersonID5, True) <> Enm_JCombo.Complete Then
                    If Sys.Lang = "E" Then
                        msg = "Approve 5"
                    Else
                        msg = "ผู้อนุมัติ 5"
                    End If
                    f = mcc_PersonID5
                ElseIf Sys.ChkJCombo(mcc_PersonID6, True) <> Enm_JCombo.Complete Then
                    If Sys.Lang = "E" Then
                        msg = "Approve 6"
                    Else
                        msg = "ผู้อนุมัติ 6"
                    End If
                    f = mcc_PersonID6
                End If
            End If

            ' Reached only after the group code and remark checks passed. A non-empty msg here
            ' means an approver combo failed and f points at it.
            If Not msg.Equals(String.Empty) Then
                If Sys.Lang = "E" Then
                    MessageBox.Show("Please select data : " & msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("โปรดเลือกข้อมูลให้ถูกต้อง : " & msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                ' Opens the combo's list instead of only focusing it, so the user can pick a valid
                ' person right away.
                f.DroppedDown = True
                f = Nothing
                Return True
            Else
                ' For "allegro", viewer combos 1 to 5 are all checked with True, in order. Each
                ' failure uses the same Thai-only message whatever Sys.Lang says.
                If m_OtLeave = "allegro" Then
                    If Sys.ChkJCombo(mcc_ViewPersonID1, True) <> Enm_JCombo.Complete Then
                        MessageBox.Show("โปรดเลือกข้อมูลให้ถูกต้อง : ผู้มีสิทธิเห็น 1-5", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        mcc_ViewPersonID1.DroppedDown = True
                        Return True
                    ElseIf Sys.ChkJCombo(mcc_ViewPersonID2, True) <> Enm_JCombo.Complete Then
                        MessageBox.Show("โปรดเลือกข้อมูลให้ถูกต้อง : ผู้มีสิทธิเห็น 1-5", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        mcc_ViewPersonID2.DroppedDown = True
                        Return True
                    ElseIf Sys.ChkJCombo(mcc_ViewPersonID3, True) <> Enm_JCombo.Complete Then
                        MessageBox.Show("โปรดเลือกข้อมูลให้ถูกต้อง : ผู้มีสิทธิเห็น 1-5", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        mcc_ViewPersonID3.DroppedDown = True
                        Return True
                    ElseIf Sys.ChkJCombo(mcc_ViewPersonID4, True) <> Enm_JCombo.Complete Then
                        MessageBox.Show("โปรดเลือกข้อมูลให้ถูกต้อง : ผู้มีสิทธิเห็น 1-5", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        mcc_ViewPersonID4.DroppedDown = True
                        Return True
                    ElseIf Sys.ChkJCombo(mcc_ViewPersonID5, True) <> Enm_JCombo.Complete Then
                        MessageBox.Show("โปรดเลือกข้อมูลให้ถูกต้อง : ผู้มีสิทธิเห็น 1-5", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        mcc_ViewPersonID5.DroppedDown = True
                        Return True
                    End If
                End If

                ' For this TypeCaseProcess value with OT, the first two viewer slots are checked
                ' and reported as "Approver" and "HR". The test cannot overlap the allegro one
                ' because m_OtLeave can match only one of them.
                If Sys.TypeCaseProcess = TypeCaseProcess.คิมเบอร์ลี่ย์_คล๊าค_ประเทศไทยจำกัด_283 Then
                    If m_OtLeave = "ot" Then
                        If Sys.ChkJCombo(mcc_ViewPersonID1, True) <> Enm_JCombo.Complete Then
                            MessageBox.Show("โปรดเลือกข้อมูลให้ถูกต้อง : Approver", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            mcc_ViewPersonID1.DroppedDown = True
                            Return True
                        ElseIf Sys.ChkJCombo(mcc_ViewPersonID2, True) <> Enm_JCombo.Complete Then
                            MessageBox.Show("โปรดเลือกข้อมูลให้ถูกต้อง : HR", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            mcc_ViewPersonID2.DroppedDown = True
                            Return True
                        End If
                    End If
                End If

                ' For PMK_30 leave, each approver slot with text needs a step number from 0 to 10
                ' in its txtPMK box. Each non-zero step must be higher than the last non-zero step
                ' before it, and the last filled slot must have a non-zero step. The accepted
                ' steps are joined into PMKApprovePattern.
                If Sys.TypeCaseProcess = TypeCaseProcess.PMK_30 AndAlso m_OtLeave = "leave" Then
                    ' Set only when a step textbox is at fault, so the shared message block knows
                    ' what to focus.
                    Dim fTxt As TextBox = Nothing
                    msg = ""
                    ' Cleared on every run so a pattern from an earlier validation cannot carry
                    ' over.
                    PMKApprovePattern = ""

                    'เริ่มต้น รายการลำดับที่เท่าไหร่
                    Dim chkStepJALTELIX As Integer = 0
                    ' startLayer holds the last positive step seen so far and drives the ordering
                    ' rule. curr holds the step of the most recently filled slot and is what the
                    ' final check reads.
                    Dim startLayer As Integer = 0
                    Dim curr As Integer = 0
                    Try
                        ' Approver 1 has no earlier step, so only the 0 to 10 range applies to it.
                        If mcc_PersonID1.Text <> "" Then
                            chkStepJALTELIX = -1
                            Try
                                ' The text is converted to Integer implicitly. Empty or
                                ' non-numeric text throws, and the catch turns it into step 0, so
                                ' a blank step box is accepted as 0 rather than reported.
                                chkStepJALTELIX = txtPMK1.Text.Trim
                            Catch ex As Exception
                                chkStepJALTELIX = 0
                            End Try

                            If chkStepJALTELIX < 0 OrElse chkStepJALTELIX > 10 Then
                                If Sys.Lang = "E" Then
                                    msg = "Approve 1"
                                Else
                                    msg = "ผู้อนุมัติ 1"
                                End If
                                fTxt = txtPMK1
                                GoTo _Msg
                            Else
                                ' The first accepted step is assigned directly, with no leading
                                ' comma.
                                PMKApprovePattern = chkStepJALTELIX

                                'เช็คว่าตัวที่ กรอกไป คือตัวไหน
                                curr = chkStepJALTELIX

                                'กรอกลำดับเท่าไหร่ คือคนสุดท้าย
                                If curr > 0 Then
                                    'เช็คคนสุดท้ายว่าเท่าไหร่แล้ว
                                    startLayer = curr
                                End If
                            End If
                        End If
                        If mcc_PersonID2.Text <> "" Then
                            chkStepJALTELIX = -1
                            Try
                                chkStepJALTELIX = txtPMK2.Text.Trim
                            Catch ex As Exception
                                chkStepJALTELIX = 0
                            End Try

                            ' Example: steps 1 and 3 pass, but 3 followed by 2 fails here because
                            ' startLayer 3 >= 2. A step of 0 always passes the order test and
                            ' leaves startLayer unchanged, so 1, 0, 2 is accepted as "1,0,2".
                            If chkStepJALTELIX < 0 OrElse chkStepJALTELIX > 10 OrElse (startLayer <> 0 AndAlso chkStepJALTELIX <> 0 AndAlso startLayer >= chkStepJALTELIX) Then
                                If Sys.Lang = "E" Then
                                    msg = "Approve 2"
                                Else
                                    msg = "ผู้อนุมัติ 2"
                                End If
                                fTxt = txtPMK2
                                GoTo _Msg
                            Else
                                ' A comma is added only when something is already in the pattern.
                                ' Blank approver slots add nothing, so positions in the pattern
                                ' need not match slot numbers: slots 1 and 3 with steps 1 and 2
                                ' give "1,2".
                                If PMKApprovePattern.Trim <> "" Then
                                    PMKApprovePattern &= ","
                                End If
                                PMKApprovePattern &= chkStepJALTELIX

                                'เช็คว่าตัวที่ กรอกไป คือตัวไหน
                                curr = chkStepJALTELIX

                                'กรอกลำดับเท่าไหร่ คือคนสุดท้าย
                                If curr > 0 Then
                                    'เช็คคนสุดท้ายว่าเท่าไหร่แล้ว
                                    startLayer = curr
                                End If
                            End If
                        End If
                        If mcc_PersonID3.Text <> "" Then
                            chkStepJALTELIX = -1
                            Try
                                chkStepJALTELIX = txtPMK3.Text.Trim
                            Catch ex As Exception
                                chkStepJALTELIX = 0
                            End Try

                            If chkStepJALTELIX < 0 OrElse chkStepJALTELIX > 10 OrElse (startLayer <> 0 AndAlso chkStepJALTELIX <> 0 AndAlso startLayer >= chkStepJALTELIX) Then
                                If Sys.Lang = "E" Then
                                    msg = "Approve 3"
                                Else
                                    msg = "ผู้อนุมัติ 3"
                                End If
                                fTxt = txtPMK3
                                GoTo _Msg
                            Else
                                If PMKApprovePattern.Trim <> "" Then
                                    PMKApprovePattern &= ","
                                End If
                                PMKApprovePattern &= chkStepJALTELIX

                                'เช็คว่าตัวที่ กรอกไป คือตัวไหน
                                curr = chkStepJALTELIX

                                'กรอกลำดับเท่าไหร่ คือคนสุดท้าย
                                If curr > 0 Then
                                    'เช็คคนสุดท้ายว่าเท่าไหร่แล้ว
                                    startLayer = curr
                                End If
                            End If
                        End If
                        If mcc_PersonID4.Text <> "" Then
                            chkStepJALTELIX = -1
                            Try
                                chkStepJALTELIX = txtPMK4.Text.Trim
                            Catch ex As Exception
                                chkStepJALTELIX = 0
                            End Try

                            If chkStepJALTELIX < 0 OrElse chkStepJALTELIX > 10 OrElse (startLayer <> 0 AndAlso chkStepJALTELIX <> 0 AndAlso startLayer >= chkStepJALTELIX) Then
                                If Sys.Lang = "E" Then
                                    msg = "Approve 4"
                                Else
                                    msg = "ผู้อนุมัติ 4"
                                End If
                                fTxt = txtPMK4
                                GoTo _Msg
                            Else
                                If PMKApprovePattern.Trim <> "" Then
                                    PMKApprovePattern &= ","
                                End If
                                PMKApprovePattern &= chkStepJALTELIX

                                'เช็คว่าตัวที่ กรอกไป คือตัวไหน
                                curr = chkStepJALTELIX

                                'กรอกลำดับเท่าไหร่ คือคนสุดท้าย
                                If curr > 0 Then
                                    'เช็คคนสุดท้ายว่าเท่าไหร่แล้ว
                                    startLayer = curr
                                End If
                            End If
                        End If
                        If mcc_PersonID5.Text <> "" Then
                            chkStepJALTELIX = -1
                            Try
                                chkStepJALTELIX = txtPMK5.Text.Trim
                            Catch ex As Exception
                                chkStepJALTELIX = 0
                            End Try

                            If chkStepJALTELIX < 0 OrElse chkStepJALTELIX > 10 OrElse (startLayer <> 0 AndAlso chkStepJALTELIX <> 0 AndAlso startLayer >= chkStepJALTELIX) Then
                                If Sys.Lang = "E" Then
                                    msg = "Approve 5"
                                Else
                                    msg = "ผู้อนุมัติ 5"
                                End If
                                fTxt = txtPMK5
                                GoTo _Msg
                            Else
                                If PMKApprovePattern.Trim <> "" Then
                                    PMKApprovePattern &= ","
                                End If
                                PMKApprovePattern &= chkStepJALTELIX

                                'เช็คว่าตัวที่ กรอกไป คือตัวไหน
                                curr = chkStepJALTELIX

                                'กรอกลำดับเท่าไหร่ คือคนสุดท้าย
                                If curr > 0 Then
                                    'เช็คคนสุดท้ายว่าเท่าไหร่แล้ว
                                    startLayer = curr
                                End If
                            End If
                        End If
                        ' Slot 6 is the last one, so startLayer is not updated after it; only curr
                        ' matters from here on.
                        If mcc_PersonID6.Text <> "" Then
                            chkStepJALTELIX = -1
                            Try
                                chkStepJALTELIX = txtPMK6.Text.Trim
                            Catch ex As Exception
                                chkStepJALTELIX = 0
                            End Try

                            If chkStepJALTELIX < 0 OrElse chkStepJALTELIX > 10 OrElse (startLayer <> 0 AndAlso chkStepJALTELIX <> 0 AndAlso startLayer >= chkStepJALTELIX) Then
                                If Sys.Lang = "E" Then
                                    msg = "Approve 6"
                                Else
                                    msg = "ผู้อนุมัติ 6"
                                End If
                                fTxt = txtPMK6
                                GoTo _Msg
                            Else
                                If PMKApprovePattern.Trim <> "" Then
                                    PMKApprovePattern &= ","
                                End If
                                PMKApprovePattern &= chkStepJALTELIX

                                'เช็คว่าตัวที่ กรอกไป คือตัวไหน
                                curr = chkStepJALTELIX
                            End If
                        End If

                        ' curr is the step of the last filled slot, not the largest step. Steps 1,
                        ' 2, 0 end with curr 0 and are rejected. The same happens when no approver
                        ' slot is filled at all.
                        If curr = 0 Then
                            If Sys.Lang = "E" Then
                                msg = "Invalid last approve."
                            Else
                                msg = "คุณใส่ข้อมูลผู้อนุมัติคนสุดท้ายไม่ถูกต้อง"
                            End If
                            GoTo _Msg
                        ElseIf ComboBox1.Text = "" Then
                            If Sys.Lang = "E" Then
                                msg = "Please insert Approve for sunday leave."
                            Else
                                msg = "กรุณาใส่ข้อมูลผู้อนุมัติ กรณีลาติดกับวันอาทิตย์"
                            End If
                            ComboBox1.Focus()
                            ComboBox1.DroppedDown = True
                            GoTo _Msg
                        End If
                    Catch ex As Exception
                        ' Any unexpected exception in the step checks becomes a message and falls
                        ' through to the shared block, so it is shown to the user and not thrown.
                        ' It is still shown after the "select data" prefix.
                        msg = TMsg.ไม่สามารถบันทึกได้ & ControlChars.Cr & ex.Message
                    End Try
' Every GoTo in the step checks lands here. If msg is still empty, the PMK checks passed and
' execution goes on to Return False.
_Msg:
                    If Not String.IsNullOrEmpty(msg) Then
                        ' Only step-box failures set fTxt. The last-approver message leaves focus
                        ' where it was, and the ComboBox1 case has already moved focus itself.
                        If fTxt IsNot Nothing Then
                            fTxt.Focus()
                            fTxt = Nothing
                        End If

                        If Sys.Lang = "E" Then
                            MessageBox.Show("Please select data : " & msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Else
                            MessageBox.Show("โปรดเลือกข้อมูลให้ถูกต้อง : " & msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                        Return True
                    End If
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Takes the log values from the group row: as it is to be saved, or as it was before a delete.
    ''' </summary>
    Private Sub _BeforeSave()
        ' Assumes the group table holds at least one row; Rows(0) throws on an empty table. Only
        ' the first row is logged.
        Dim r As DataRow = ds_DataLoad.Tables("TAM_Approvegroup").Rows(0)
        ' Reading the Current version of a deleted row throws, so a row marked for deletion is
        ' read through its Original values.
        Dim v As DataRowVersion = If(r.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Current)
        ' Concatenating with "" turns a DBNull column into an empty string, so each log field gets
        ' plain text.
        logGroupCode = r("groupcode", v) & ""
        logPerson1 = r("personid1", v) & ""
        logPerson2 = r("personid2", v) & ""
        logPerson3 = r("personid3", v) & ""
        logPerson4 = r("personid4", v) & ""
        logPerson5 = r("personid5", v) & ""
        logPerson6 = r("personid6", v) & ""
        logRemark = r("remark", v) & ""
    End Sub
End Class
