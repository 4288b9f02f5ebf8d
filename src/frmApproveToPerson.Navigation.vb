' Drives the tree of approval groups on this form. LoadNavigation fills the "navigation" table
' with one approval kind's groups for the current company, and _SetGrdNavigation binds the tree
' grid to that table. Each change of position offers to save pending edits and then reloads the
' detail data. Option Compare Text makes the m_OtLeave tests below ignore case, so "OT" picks the
' same table as "ot".
Option Compare Text
Partial Public Class frmApproveToPerson
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    'DefNav
    'user defined

#End Region

    ''' <summary>
    ''' Returns True only when there were unsaved changes, the user answered Yes and SaveData
    ''' succeeded; no changes, No, or a failed save all return False.
    ''' </summary>
    Private Function ckEditData_FormTextBox() As Boolean

        Dim boolEdit As Boolean = False
        Try
            ' Commits the value still being edited in a bound control so GetChanges can see it; a
            ' failed commit is ignored and the check goes on.
            Me.BindingContext.Item(ds_DataLoad, "TAM_Approvegroup").EndCurrentEdit()
        Catch ex As Exception

        End Try

        If Not ds_DataLoad.Tables("TAM_Approvegroup").GetChanges Is Nothing Then
            boolEdit = True
        End If

        If boolEdit = True Then
            ' Button2 is the default, so pressing Enter answers No and skips the save.
            If MessageBox.Show(TMsg.คุณต้องการที่จะบันทึกการแก้ไขข้อมูลใช่หรือไม่, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                If SaveData() = True Then Return True '' saveData
            End If
        End If

        Return False
    End Function

    Private Sub PosNa_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            ' Only record rows in the tree lead to a reload; other row types are ignored.
            If pos_na.Count > 0 AndAlso gexTree.GetRow.RowType = Janus.Windows.GridEX.RowType.Record Then

                If pos_na.Count > 0 Then
                    ' While the flag is set, a position change raised by the save itself does not
                    ' prompt a second time.
                    If chkPos_noEvent = False Then
                        ' As around the toolbar's Save: the save moves the tree itself.
                        chkPos_noEvent = True
                        ckEditData_FormTextBox()
                        chkPos_noEvent = False
                    End If
                    ' Runs whatever the answer to the save prompt, loading the detail for the
                    ' newly selected row.
                    LoadData()
                End If

            End If
        Catch ex As Exception
            ' Any failure is shown to the user instead of escaping the event handler.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

#Region "DefaultNavigation"

    Private Sub _SetGrdNavigation()

        gexTree.SetDataBinding(ds_Navigation, "navigation")

        ' Makes the first group current as soon as the tree is bound.
        gexTree.MoveFirst()
        gexTree.Dock = DockStyle.Fill
    End Sub

    Private Sub LoadNavigation()
        ' Removes the previous rows so a reload does not append to them.
        ds_Navigation.Clear()
        Dim sql As String
        If m_OtLeave = "ot" Then
            sql = "select * from TAM_ApproveGroup where companyid = " & m_CompanyID & " order by groupcode"
        ElseIf m_OtLeave = "cost" Then
            sql = "select * from TAM_ApproveExpensesGroup where companyid = " & m_CompanyID & " order by groupcode"
        ElseIf m_OtLeave = "leave" Then
            sql = "select * from TAM_ApproveLeaveGroup where companyid = " & m_CompanyID & " order by groupcode"
        ElseIf m_OtLeave = "welfare" Then
            sql = "select * from TAM_ApproveWelfareGroup where companyid = " & m_CompanyID & " order by groupcode"
        ElseIf m_OtLeave = "allowance" Then
            sql = "select * from TAM_ApproveAllowanceGroup where companyid = " & m_CompanyID & " order by groupcode"
        ElseIf m_OtLeave = "trainning" Then
            sql = "select * from TAM_ApproveTrainningGroup where companyid = " & m_CompanyID & " order by groupcode"
        ElseIf m_OtLeave = "allegro" Then
            sql = "select * from TAM_ApproveAllegroGroup where companyid = " & m_CompanyID & " order by groupcode"
        ElseIf m_OtLeave = "fenlador" Then
            sql = "select * from TAM_ApproveFenladorGroup where companyid = " & m_CompanyID & " order by groupcode"
        ElseIf m_OtLeave = "income" Then
            sql = "select * from PRM_ApproveIncomeGroup where companyid = " & m_CompanyID & " order by groupcode"
        Else
            ' Any m_OtLeave value not matched above falls back to the time-in/out groups.
            sql = "select * from TAM_ApproveTimeInoutGroup where companyid = " & m_CompanyID & " order by groupcode"
        End If

        da_Navigation.GetDataset(ds_Navigation, sql, "navigation")
        ' Keys the table on groupid so rows can be found by group id.
        ds_Navigation.Tables("navigation").PrimaryKey = New DataColumn() {ds_Navigation.Tables("navigation").Columns("groupid")}
    End Sub

#End Region

End Class
