' Lets the user fill approval groups from an Excel sheet, open a sample workbook, and remove
' checked members from the grid. The import reads group codes and employee codes from the first
' sheet and resolves each group code against the current company's group table. It then replaces
' the members of every group named in the sheet inside one transaction, and reloads the form with
' LoadData. The value of m_OtLeave picks both the group table and the member table, and both
' choices must agree for the IDs to match. Option Compare Text makes every string comparison here
' case-insensitive, so ".XLS" and "Leave" still match.
Option Compare Text

Imports System.IO

Partial Public Class frmApproveToPerson
    Inherits System.Windows.Forms.Form

    Private Structure T
        Public ID As String
        Const NA As String = "navigation"
        Const DA As String = "TAM_Approvegroup"
        Const DAChildShow As String = "TAM_ApprovecmbShow"
        Const PKID As String = "groupid"
        Const Person As String = "pnt_person"
        Const SE As String = "search"
        Const ckToolbar As String = "009"
    End Structure

    ''' <summary>
    ''' Passes the checkbox state straight to LoadPerson, which rebuilds the person list with that
    ''' state.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LoadPerson(CheckBox2.Checked)
    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The sample workbook is found relative to the program's start-up folder, so it must be
        ' deployed in an ImportFormat subfolder there.
        Dim m_excel = Path.Combine("ImportFormat", "ImportApproveLeaveSample.xls")
        m_excel = Path.Combine(Application.StartupPath(), m_excel)
        Try
            Process.Start(m_excel)
        Catch ex As Exception
            ' A missing file is recognised only by its English error text; any other failure shows
            ' the raw exception message.
            If ex.Message.ToLower.Contains("cannot find") Then
                If Lang = "T" Then
                    MsgBox("หาไฟล์ ไม่พบ : " & m_excel, MsgBoxStyle.Exclamation)
                Else
                    MsgBox("File not found : " & m_excel, MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    Private Sub btnImportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportExcel.Click
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim da As System.Data.OleDb.OleDbDataAdapter
            Dim m_conString As String = ""
            Dim dt As DataTable
            ' The provider follows the extension: Jet for .xls, ACE for .xlsx. HDR=YES makes the
            ' first sheet row act as column headers, so the query below can name columns by header
            ' text.
            If IO.Path.GetExtension(OpenFileDialog1.FileName) = ".xls" Then
                m_conString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Extended Properties='Excel 8.0;HDR=YES'"
            ElseIf IO.Path.GetExtension(OpenFileDialog1.FileName) = ".xlsx" Then
                m_conString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0};Extended Properties='Excel 12.0;HDR=YES'"
            ElseIf Lang = "E" Then
                MsgBox("Excel only", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                MsgBox("ต้องเป็น file excel เท่านั้น", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' The {0} placeholder in the chosen connection string takes the selected file path.
            m_conString = String.Format(m_conString, OpenFileDialog1.FileName)
            Dim conObj As New System.Data.OleDb.OleDbConnection(m_conString)
            Dim SheetName As String
            Try
                conObj.Open()
                Try
                    ' Only the first entry in the table schema is used, so the data must sit on
                    ' whichever sheet the provider lists first.
                    SheetName = CStr(conObj.GetSchema("Tables").Rows(0)("TABLE_NAME"))
                Catch ex As Exception
                    MsgBox("หา SheetName ไม่ได้ : " & ex.Message)
                    conObj.Close()
                    Exit Sub
                End Try
                conObj.Close()
            Catch ex As Exception
                MsgBox("Upload ไม่สำเร็จ : " & ex.Message)
                Exit Sub
            End Try
            ' The two columns are selected by their Thai header names, so a sheet with other
            ' headers fails in Fill and shows the open-error message.
            da = New System.Data.OleDb.OleDbDataAdapter("select  กลุ่มอนุมัติ,รหัสพนักงาน  from [" & SheetName & "]", m_conString)
            dt = New DataTable
            Try
                da.Fill(dt)
                ' GroupID starts empty on every row and is filled by the validation loop once each
                ' group code is resolved.
                dt.Columns.Add("GroupID", GetType(Integer))
            Catch ex As Exception
                If Lang = "E" Then
                    MsgBox("Error open excel : " & ex.Message, MsgBoxStyle.Exclamation)
                Else
                    MsgBox("เปิดไฟล์ Excel ไม่สำเร็จ เพราะ " & ex.Message, MsgBoxStyle.Exclamation)
                End If
                Exit Sub
            End Try

            Dim rows() As DataRow

            Dim Com_Name As String = ""
            Dim ds_select As New DataSet
            ' The company name is only used in the later "employee not found" message; if the
            ' lookup fails it stays empty and the import goes on.
            LoadTableMaster.COM_Company(ds_select, da_Table)
            Try
                rows = ds_select.Tables("com_company").Select("id_company=" & m_CompanyID)
                Com_Name = CStr(rows(0)("company_namet") & "")
            Catch ex As Exception

            End Try


            Dim m_TableName As String
            ' Each approval type has its own group table; any value not listed falls back to the
            ' time in/out group table.
            If m_OtLeave = "ot" Then
                m_TableName = "TAM_ApproveGroup"
            ElseIf m_OtLeave = "leave" Then
                m_TableName = "TAM_ApproveLeaveGroup"
            ElseIf m_OtLeave = "cost" Then
                m_TableName = "TAM_ApproveExpensesGroup"
            ElseIf m_OtLeave = "welfare" Then
                m_TableName = "TAM_ApproveWelfareGroup"
            ElseIf m_OtLeave = "allowance" Then
                m_TableName = "TAM_ApproveAllowanceGroup"
            ElseIf m_OtLeave = "trainning" Then
                m_TableName = "TAM_ApproveTrainningGroup"
            ElseIf m_OtLeave = "allegro" Then
                m_TableName = "TAM_ApproveAllegroGroup"
            ElseIf m_OtLeave = "fenlador" Then
                m_TableName = "TAM_ApproveFenladorGroup"
            ElseIf m_OtLeave = "income" Then
                m_TableName = "PRM_ApproveIncomeGroup"
            Else
                m_TableName = "TAM_ApproveTimeInoutGroup"
            End If

            Dim sqlGroups As Object
            Try
                ds_Table.Tables("ADM_User").Clear()
            Catch ex As Exception

            End Try
            sqlGroups = "select *  from " + m_TableName + " where companyid = " & m_CompanyID
            ' The company's groups are loaded into ds_select under the table name ADM_User, and
            ' the code lookup below reads from that table.
            da_Table.GetDataset(ds_select, sqlGroups, "ADM_User")
            Dim tb_group As Object = ds_select.Tables("ADM_User")

            ' iRow begins at 1 and is raised before each row, so the first data row reports as row
            ' 2, matching the Excel row under the header.
            Dim iRow As Integer = 1
            For Each r As DataRow In dt.Rows
                iRow += 1
                ' Rows where both cells are empty are skipped here and again in the insert loop,
                ' so both loops agree on which rows count.
                If r("กลุ่มอนุมัติ") & r("รหัสพนักงาน") & "" = "" Then Continue For

                If r("รหัสพนักงาน") & "" = "" Then
                    If Lang = "T" Then
                        MessageBox.Show("แถวที่ " & iRow & " หา user " & r("รหัสพนักงาน") & " ไม่พบ ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        MessageBox.Show("Row " & iRow & " Can not found Employee Code : " & r("รหัสพนักงาน"), "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    Exit Sub
                End If
                ' Single quotes are doubled so that a group code containing an apostrophe still
                ' forms a valid DataTable filter.
                rows = tb_group.Select("groupcode='" & (r("กลุ่มอนุมัติ") & "").Replace("'", "''") & "'")
                ' A group code must match exactly one group row. If it matches none or several,
                ' the whole import stops before the database is touched.
                If rows.Length = 0 Then
                    MessageBox.Show("แถวที่ " & iRow & " หา ชื่อ user " & r("กลุ่มอนุมัติ") & " ไม่พบ ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf rows.Length > 1 Then
                    MessageBox.Show("แถวที่ " & iRow & " ชื่อ user " & r("กลุ่มอนุมัติ") & " มีซ้ำ ในระบบเกิน 1 user", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub

                End If
                r("groupid") = rows(0)("groupid")
            Next

            Dim view As New DataView(dt)
            ' Distinct group IDs decide which groups are cleared. For example, sheet rows for
            ' groups 5, 5 and 7 give two deletes, one for group 5 and one for group 7.
            Dim dtDistinctValues As DataTable = view.ToTable(True, "groupid")

            Dim msgYesNo As String = ""
            If Lang = "T" Then
                msgYesNo = "พนักงาน จะโดนแทนที่ด้วย Excel (ทับการตั้งค่าเดิมไม่ได้เพิ่มต่อท้าย) คุณต้องการยืนยัน ใช่หรือไม่ ?"
            Else
                msgYesNo = "Do you want to confirm to replace Employee with Excel ?"
            End If
            ' Only OK continues; Cancel leaves the existing group members untouched.
            If MessageBox.Show(msgYesNo, "Confirm", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then

            Else
                Exit Sub
            End If


            Dim personid As Object
            ' The member table must match the group table chosen above for the same m_OtLeave
            ' value, or the group IDs would point at the wrong groups.
            If m_OtLeave = "ot" Then
                m_TableName = "TAM_ApproveCmb"
            ElseIf m_OtLeave = "leave" Then
                m_TableName = "TAM_ApproveLeaveCmb"
            ElseIf m_OtLeave = "cost" Then
                m_TableName = "TAM_ApproveExpensesCmb"
            ElseIf m_OtLeave = "welfare" Then
                m_TableName = "TAM_ApproveWelfareCmb"
            ElseIf m_OtLeave = "allowance" Then
                m_TableName = "TAM_ApproveAllowanceCmb"
            ElseIf m_OtLeave = "trainning" Then
                m_TableName = "TAM_ApproveTrainningCmb"
            ElseIf m_OtLeave = "allegro" Then
                m_TableName = "TAM_ApproveAllegroCmb"
            ElseIf m_OtLeave = "fenlador" Then
                m_TableName = "TAM_ApprovefenladorCmb"
            ElseIf m_OtLeave = "income" Then
                m_TableName = "PRM_ApproveIncomeCmb"
            Else
                m_TableName = "TAM_ApproveTimeInoutCmb"
            End If

            Try

                Using cmd As New connExecute
                    cmd.Connection.Open()
                    cmd.cmdConnection()
                    ' Deletes and inserts share one transaction, so a failing statement rolls back
                    ' the whole replacement.
                    cmd.BeginTransaction()
                    Try
                        Dim stt As Object
                        stt = "delete " & m_TableName & " where groupid={0}"
                        ' Members are removed only from groups named in the sheet; all other
                        ' groups keep their current members.
                        For Each r As DataRow In dtDistinctValues.Rows
                            ' Skipped blank rows keep a null group ID, which also shows up among
                            ' the distinct values; this check keeps it out of the delete.
                            If r("groupid") & "" <> "" Then
                                cmd.ExecuteNonQuery(String.Format(stt, r!groupid))
                            End If
                        Next


                        ' A person counts only if they belong to the current company and both
                        ' status flags equal 1; otherwise the scalar returns nothing.
                        Dim sqlGetPersonID As Object = "select personid FROM PNT_PERSON with(nolock) where companyid=" & m_CompanyID & " and personcode='{0}' and PNT_Person.ResignStatus = 1 and PNT_Person.chkDeletePerson = 1"

                        stt = "insert into " & m_TableName & "(GroupID,CmbID) values({0},{1})"

                        iRow = 1
                        For Each r As DataRow In dt.Rows
                            iRow += 1
                            If r("กลุ่มอนุมัติ") & r("รหัสพนักงาน") & "" = "" Then Continue For
                            personid = cmd.ExecuteScalar(String.Format(sqlGetPersonID, Replace(r!รหัสพนักงาน & "", "'", "''")))
                            ' Val of an empty result is 0, so a missing employee stops the import
                            ' at that row.
                            If Val(personid) = 0 Then

                                MessageBox.Show("แถวที่ " & iRow & " หา รหัสพนักงาน " & r("รหัสพนักงาน") & " ในบริษัทฯ " & Com_Name & " ไม่พบ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub

                            End If
                            ' Each sheet row adds one member row pairing the resolved group ID
                            ' with the person ID.
                            cmd.ExecuteNonQuery(String.Format(stt, r!groupid, Val(personid)))
                        Next
                    Catch ex As Exception
                        ' After the rollback, the exception is rethrown so the outer handler shows
                        ' the save-failed message.
                        cmd.Rollback()
                        Throw ex
                    End Try
                    cmd.Commit()
                End Using

                MsgBox(TMsg.SaveComplete, MsgBoxStyle.Information)
                ' The form reloads only after a successful commit, so the grid shows the new
                ' members.
                LoadData()

            Catch ex As Exception
                MsgBox(TMsg.SaveUnComplete & ex.Message, MsgBoxStyle.Exclamation)
            End Try

        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Works only on rows checked in the grid.
        Dim rowsChecked As Janus.Windows.GridEX.GridEXRow() = Me.gexLeaveForm.GetCheckedRows

        If rowsChecked.Length = 0 Then
            MessageBox.Show("Select checkbox to be deleted.", "Confirm", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        For Each row As Janus.Windows.GridEX.GridEXRow In rowsChecked
            ' Deleting through the bound DataRowView only marks the underlying DataRow as deleted;
            ' this handler writes nothing to the database.
            CType(row.DataRow, DataRowView).Delete()
        Next

    End Sub
End Class
