' Copies approval group definitions ticked in a tree grid from one approval category (set in
' m_OtLeave) to another category (chosen from a menu). Each menu handler passes a target key to
' CopyTo. CopyTo maps the source and target keys to a group table and a detail table. It checks
' the target for existing group codes of the same company and asks before overwriting. Inside one
' transaction it then deletes those target groups and their details and inserts copies. With
' Option Compare Text, every key comparison here ignores case.
Option Compare Text
Imports System.Data.SqlClient
Public Class frmCopyTo
    ''' <summary>
    ''' Supplies the localized messages and, when the language is English, relabels the form's
    ''' controls.
    ''' </summary>
    Dim TMsg As New Msg
    ''' <summary>
    ''' Used only for the duplicate-code query; the writes go through a separate connExecute.
    ''' </summary>
    Dim da_Navigation As New Mydata(Sys.adoConn, "")
    ''' <summary>
    ''' Backing store for the source category key, kept lowercased and trimmed by the setter.
    ''' </summary>
    Private _OtLeave As String
    ''' <summary>
    ''' Limits the duplicate check and the group delete to one company.
    ''' </summary>
    Private m_CompanyID As Integer
    Public Sub New(ByVal xCompanyID As Integer)
        InitializeComponent()
        Me.m_CompanyID = xCompanyID
    End Sub
    ''' <summary>
    ''' The source category key must be set before CopyTo runs. An empty value only trips a debug
    ''' assertion and then falls through to the time in/out tables. Assigning Nothing throws in the
    ''' setter because of the ToLower call.
    ''' </summary>
    Property m_OtLeave() As String
        Get
            If _OtLeave = "" Then
                If Sys.Lang = "T" Then
                    Debug.Assert(False, "ต้องกำหนดค่าก่อนว่าสำหรับ approve หรือ ot")
                Else
                    Debug.Assert(False, "You want approve or ot ?")
                End If
            End If
            Return _OtLeave
        End Get
        Set(ByVal value As String)
            _OtLeave = value.ToLower.Trim
        End Set
    End Property

    ''' <summary>
    ''' Shows or hides menu items according to the program type and the customer case, so only the
    ''' relevant target categories can be picked.
    ''' </summary>
    Private Sub frmCopyTo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every program type except 1 gets the pink colour scheme.
        If Sys.Ck_TypeProgram_Eco <> 1 Then
            Me.BackColor = Color.FromArgb(235, 192, 231)
            Me.gexTree.BackColor = Color.WhiteSmoke
            Me.gexTree.RowFormatStyle.BackColor = Color.FromArgb(255, 192, 255)
        End If
        If Sys.Ck_TypeProgram_Eco = 3 Then
            Me.ToolStripMenuItemTranning.Visible = False
        End If
        If Sys.Lang = "E" Then
            TMsg.SetCtrl(Me, ToolStripSplitButton1)
        End If
        ' The allowance item appears only for GFCA_151 and โคเบลโก้_233, and โคเบลโก้_233
        ' relabels it below.
        If Sys.TypeCaseProcess = TypeCaseProcess.GFCA_151 OrElse Sys.TypeCaseProcess = TypeCaseProcess.โคเบลโก้_233 Then

        Else
            Me.ToolStripMenuItemAllowance.Visible = False
        End If
        If Sys.TypeCaseProcess = TypeCaseProcess.โคเบลโก้_233 Then
            Me.ToolStripMenuItemAllowance.Text = "หนังสือรับรอง"
        End If
        ' The income item is kept only for the ฟูจิ_อาหาร case.
        If Sys.TypeCaseProcess <> TypeCaseProcess.ฟูจิ_อาหาร Then
            Me.ToolStripMenuItemIncome.Visible = False
        End If

        ' The Fenlador and Allegro items each belong to a single case, โคเบลโก้_233 and
        ' อัลเลโกร_200 respectively.
        If Sys.TypeCaseProcess <> TypeCaseProcess.โคเบลโก้_233 Then
            Me.ToolStripMenuFenlador.Visible = False
        End If
        If Sys.TypeCaseProcess <> TypeCaseProcess.อัลเลโกร_200 Then
            Me.ToolStripMenuAllegro.Visible = False
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each menu handler passes a lowercase key that must match a branch in CopyTo, including the
    ''' spelling "trainning". An unmatched key silently targets the time in/out tables.
    ''' </summary>
    Private Sub ToolStripMenuItemLeave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemLeave.Click
        CopyTo("leave")
    End Sub

    Private Sub ToolStripMenuItemOt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOt.Click
        CopyTo("ot")
    End Sub

    Private Sub ToolStripMenuItemTimeInout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemTimeInout.Click
        CopyTo("timeinout")
    End Sub

    Private Sub ToolStripMenuItemWelfare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemWelfare.Click
        CopyTo("welfare")
    End Sub

    Private Sub ToolStripMenuItemAllowance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAllowance.Click
        CopyTo("allowance")
    End Sub

    Private Sub ToolStripMenuItemTranning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemTranning.Click
        CopyTo("trainning")
    End Sub

    ''' <summary>
    ''' Copies every checked group from the source tables to the target tables chosen by xTable.
    ''' Nothing is written if no row is checked or the user declines to overwrite.
    ''' </summary>
    Private Sub CopyTo(ByVal xTable As String)
        Dim gRow() As Janus.Windows.GridEX.GridEXRow
        gRow = Me.gexTree.GetCheckedRows
        If gRow.Length = 0 Then
            If Sys.Lang = "T" Then
                MsgBox("กรุณาเลือกรายการที่ต้องการ Copy", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Please choose item", MsgBoxStyle.Exclamation)
            End If
            Exit Sub
        End If
        ' Builds two lists from the checked rows. xCodeI holds quoted group codes with apostrophes
        ' doubled, so codes A and O'K give 'A','O''K'. xRidI holds the bare source group ids, for
        ' example 3,7.
        Dim xCodeI As String = "", xRidI As String = ""
        Dim r As Janus.Windows.GridEX.GridEXRow
        For Each r In gRow
            If xCodeI <> "" Then
                xCodeI = xCodeI & ",'" & Replace(Convert.ToString(CType(r.DataRow, DataRowView)("groupcode")), "'", "''") & "'"
            Else
                xCodeI = xCodeI & "'" & Replace(Convert.ToString(CType(r.DataRow, DataRowView)("groupcode")), "'", "''") & "'"
            End If
            If xRidI <> "" Then
                xRidI = xRidI & "," & CType(r.DataRow, DataRowView)("groupid")
            Else
                xRidI = xRidI & CType(r.DataRow, DataRowView)("groupid") & ""
            End If
        Next
        ' Picks the source group and detail tables from m_OtLeave; any value not listed, including
        ' "timeinout" or empty, uses the time in/out tables.
        Dim xT_From As String, xT_From_Cmb As String
        If Me.m_OtLeave = "ot" Then
            xT_From = "TAM_ApproveGroup"
            xT_From_Cmb = "TAM_ApproveCmb"
        ElseIf Me.m_OtLeave = "cost" Then
            xT_From = "TAM_ApproveExpensesGroup"
            xT_From_Cmb = "TAM_ApproveExpensesCmb"
        ElseIf Me.m_OtLeave = "leave" Then
            xT_From = "TAM_ApproveLeaveGroup"
            xT_From_Cmb = "TAM_ApproveLeaveCmb"
        ElseIf Me.m_OtLeave = "welfare" Then
            xT_From = "TAM_ApproveWelfareGroup"
            xT_From_Cmb = "TAM_ApproveWelfareCmb"
        ElseIf Me.m_OtLeave = "allowance" Then
            xT_From = "TAM_ApproveAllowanceGroup"
            xT_From_Cmb = "TAM_ApproveAllowanceCmb"
        ElseIf Me.m_OtLeave = "trainning" Then
            xT_From = "TAM_ApproveTrainningGroup"
            xT_From_Cmb = "TAM_ApproveTrainningCmb"
        ElseIf Me.m_OtLeave = "allegro" Then
            xT_From = "TAM_ApproveAllegroGroup"
            xT_From_Cmb = "TAM_ApproveAllegroCmb"
        ElseIf Me.m_OtLeave = "fenlador" Then
            xT_From = "TAM_ApprovefenladorGroup"
            xT_From_Cmb = "TAM_ApprovefenladorCmb"
        ElseIf Me.m_OtLeave = "income" Then
            xT_From = "PRM_ApproveIncomeGroup"
            xT_From_Cmb = "PRM_ApproveIncomeCmb"
        Else
            xT_From = "TAM_ApproveTimeInoutGroup"
            xT_From_Cmb = "TAM_ApproveTimeInoutCmb"
        End If

        ' Same mapping as above, applied to the target key passed by the menu handler.
        Dim xT_To As String, xT_To_Cmb As String
        If xTable = "ot" Then
            xT_To = "TAM_ApproveGroup"
            xT_To_Cmb = "TAM_ApproveCmb"
        ElseIf xTable = "cost" Then
            xT_To = "TAM_ApproveExpensesGroup"
            xT_To_Cmb = "TAM_ApproveExpensesCmb"
        ElseIf xTable = "leave" Then
            xT_To = "TAM_ApproveLeaveGroup"
            xT_To_Cmb = "TAM_ApproveLeaveCmb"
        ElseIf xTable = "welfare" Then
            xT_To = "TAM_ApproveWelfareGroup"
            xT_To_Cmb = "TAM_ApproveWelfareCmb"
        ElseIf xTable = "allowance" Then
            xT_To = "TAM_ApproveAllowanceGroup"
            xT_To_Cmb = "TAM_ApproveAllowanceCmb"
        ElseIf xTable = "trainning" Then
            xT_To = "TAM_ApproveTrainningGroup"
            xT_To_Cmb = "TAM_ApproveTrainningCmb"
        ElseIf xTable = "allegro" Then
            xT_To = "TAM_ApproveAllegroGroup"
            xT_To_Cmb = "TAM_ApproveAllegroCmb"
        ElseIf xTable = "fenlador" Then
            xT_To = "TAM_ApprovefenladorGroup"
            xT_To_Cmb = "TAM_ApprovefenladorCmb"
        ElseIf xTable = "income" Then
            xT_To = "PRM_ApproveIncomeGroup"
            xT_To_Cmb = "PRM_ApproveIncomeCmb"
        Else
            xT_To = "TAM_ApproveTimeInoutGroup"
            xT_To_Cmb = "TAM_ApproveTimeInoutCmb"
        End If
        'check
        Dim sSel As String
        ' Finds target groups in this company that already use one of the selected codes.
        sSel = "select * from  " & xT_To
        sSel = sSel & " where groupcode in (" & xCodeI & ") "
        sSel = sSel & " and companyid = " & Me.m_CompanyID
        Dim ds As New DataSet
        da_Navigation.GetDataset(ds, sSel, "check")
        Dim xCmb As String = "", xCode As String = ""
        Dim dr As DataRow
        ' Collects the groupids of the clashing target groups, which are needed to delete their
        ' detail rows, and their codes for the confirmation text.
        If ds.Tables("check").Rows.Count > 0 Then
            For Each dr In ds.Tables("check").Rows
                If xCmb <> "" Then
                    xCmb = xCmb & "," & dr("groupid")
                Else
                    xCmb = xCmb & dr("groupid")
                End If
                If xCode <> "" Then
                    xCode = xCode & "," & dr("groupCode")
                Else
                    xCode = xCode & dr("groupCode")
                End If
            Next

            Dim strConfrim As String = ""
            If Sys.Lang = "T" Then
                strConfrim = "รหัสการอนุมัติ มีอยู่แล้ว : " & xCode & vbCrLf & "คุณต้องการ Copy ทับหรือไม่ ?"
            Else
                strConfrim = "Duplicate code : " & xCode & vbCrLf & "Do you want to replace it ?"
            End If
            ' No is the default button, and choosing it leaves both tables untouched.
            If MessageBox.Show( _
                strConfrim, _
                "Confirm", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button2 _
                ) = DialogResult.Yes Then
            Else
                Exit Sub
            End If
        End If
        'end check

        Dim conn As New connExecute
        ' The delete and every insert run inside one transaction, which is committed only after
        ' all groups are copied.
        conn.sqlStr = ""
        conn.cmdConnection()
        conn.BeginTransaction()
        conn.Transaction()
        Try
            'Delete
            sSel = " delete " & xT_To
            sSel = sSel & " where groupcode in (" & xCodeI & ")"
            sSel = sSel & "  and companyid = " & Me.m_CompanyID
            conn.sqlStr = sSel
            ' Detail rows are deleted only when the check found clashing groups. When they are,
            ' both deletes go in one batch separated by a semicolon.
            If xCmb <> "" Then
                sSel = " delete " & xT_To_Cmb
                sSel = sSel & " where groupid in (" & xCmb & ")"
                conn.sqlStr = conn.sqlStr & ";" & sSel
            End If
            conn.cmdTxt()
            conn.ExecuteNonQuery()
            ' Runs one insert batch per selected source group id.
            Dim xId() As String = xRidI.Split(","c)
            Dim i As Integer
            For i = 0 To xId.Length - 1


                ' Every listed column must exist in both tables. F_and_N_51 copies without
                ' personid6.
                If Sys.TypeCaseProcess = TypeCaseProcess.F_and_N_51 Then
                    ' A new group row is created in the target table with the source row's code
                    ' and people. Its groupid comes from the target table, not from the source.
                    sSel = "INSERT INTO " & xT_To & " (groupcode,personid1,personid2,personid3,remark,companyid,personid4,personid5 ) "
                    sSel = sSel & " SELECT groupcode,personid1,personid2,personid3,remark,companyid,personid4,personid5 "
                Else
                    sSel = "INSERT INTO " & xT_To & " (groupcode,personid1,personid2,personid3,remark,companyid,personid4,personid5,personid6 ) "
                    sSel = sSel & " SELECT groupcode,personid1,personid2,personid3,remark,companyid,personid4,personid5,personid6 "
                End If
                sSel = sSel & " FROM " & xT_From
                sSel = sSel & " WHERE groupid=" & xId(i)

                '----insert detail-------
                sSel = sSel & " ; "


                ' @@identity here is the id generated by the group insert just before it in the
                ' same batch, so the copied detail rows point at the new group. For example, if
                ' source group 7 has cmbids 11 and 12 and the new group gets id 40, the rows
                ' (11,40) and (12,40) are added. Splitting the two statements into separate
                ' batches would lose this link.
                sSel = sSel & " INSERT INTO " & xT_To_Cmb
                sSel = sSel & " (cmbid,groupid) SELECT cmbid,@@identity "
                sSel = sSel & " FROM " & xT_From_Cmb
                sSel = sSel & " WHERE groupid=" & xId(i)
                conn.sqlStr = sSel
                conn.cmdTxt()
                conn.ExecuteNonQuery()
            Next


            ' The success message is shown only after every group has been inserted and committed.
            conn.Commit()
            MsgBox(TMsg.บันทึกเสร็จเรียบร้อย, MsgBoxStyle.Information)
        Catch ex As Exception
            conn.Rollback()
            MsgBox(TMsg.ไม่สามารถบันทึกได้ & vbCr & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The Allegro, Fenlador, cost and income items use the same CopyTo path with their own keys.
    ''' </summary>
    Private Sub ToolStripMenuAllegro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuAllegro.Click
        CopyTo("allegro")
    End Sub

    Private Sub ToolStripMenuFenlador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuFenlador.Click
        CopyTo("fenlador")
    End Sub

    Private Sub ToolStripMenuItemCost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCost.Click
        CopyTo("cost")
    End Sub

    Private Sub ToolStripMenuItemIncome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemIncome.Click
        CopyTo("income")
    End Sub
End Class
