' Supports an approval-group editing form by reading a configuration row, building insert, delete
' and update commands for whichever approval category is selected, binding panel controls to the
' loaded dataset, switching edit access and setting captions. m_OtLeave must be set before GetExec
' is read, because GetExec uses it to choose both the table and the column list. GetExec returns a
' connExecute whose positional "?" placeholders are filled by parameters registered in the same
' order. Option Compare Text makes every string "=" or "<>" test here case-insensitive, including
' the category checks, the Lang check and the Tag check in SetDataBindings.
Option Compare Text

Imports Microsoft.VisualBasic
Imports System.Data
Imports Sys.DataAccess
Imports Object_Dll


Partial Public Class frmApproveToPerson
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns only the first row of TAM_ConfigProgramTime and ignores any others; if the table is
    ''' empty, Rows(0) throws, so callers depend on at least one configuration row existing.
    ''' </summary>
    Private Function TAM_ConfigProgramTime_Row() As DataRow
        Dim ds As New DataSet, sql As String

        sql = " SELECT * From TAM_ConfigProgramTime "
        ' GetDataset fills ds under the name TAM_ConfigProgramTime, and the return line looks the
        ' table up by that same name.
        da_Table.GetDataset(ds, sql, "TAM_ConfigProgramTime")
        'Return row
        Return ds.Tables("TAM_ConfigProgramTime").Rows(0)
    End Function

    ''' <summary>
    ''' Picks the approval table used by GetExec. The setter lowercases and trims, so "OT " and "ot"
    ''' choose the same table. The spellings "trainning", "fenlador" and "allegro" must match
    ''' exactly.
    ''' </summary>
    Public Property m_OtLeave() As String
        Get
            ' The assert only fires in debug builds; a release build returns the empty value, and
            ' GetExec then falls through to its time in/out branch.
            If _OtLeave = "" Then Debug.Assert(False, "ต้องกำหนดค่าก่อนว่าสำหรับ approve,timeinout หรือ ot ")
            Return _OtLeave
        End Get
        Set(ByVal value As String)
            ' Passing Nothing throws NullReferenceException, because ToLower is called on the
            ' value before Trim.
            _OtLeave = value.ToLower.Trim
        End Set
    End Property
    Public Property iCmb() As Integer
        Get
            Return _iCmb
        End Get
        Set(ByVal value As Integer)
            _iCmb = value
        End Set
    End Property
    ''' <summary>
    ''' Default property indexed by row state: Added builds an insert, Deleted builds a delete by
    ''' groupid, and Modified or Unchanged builds an update by groupid. Any other state, such as
    ''' Detached, returns a connExecute with no SQL set. Each read creates a new connExecute, so
    ''' commands are not shared between calls.
    ''' </summary>
    Default Friend ReadOnly Property GetExec(ByVal xKey As DataRowState) As connExecute
        Get
            Dim cExec As New connExecute()
            Select Case xKey
                Case DataRowState.Added
                    ' Each comparison reads m_OtLeave again, so an unset value triggers the debug
                    ' assert once per test.
                    If m_OtLeave = "ot" Then
                        cExec.sqlStr = "insert into TAM_Approvegroup(groupcode,personid1," & _
                                      "personid2,personid3,remark,companyid,personid4," & _
                                      "personid5,personid6) values (?,?,?,?,?,?,?,?,?)"
                        ' For "ot" under this TypeCaseProcess value, the nine-column insert is
                        ' replaced by an eleven-column one that adds viewpersonid1 and
                        ' viewpersonid2. The parameter block below has to add @p10 and @p11 under
                        ' the same test, or the placeholder count will not match.
                        If Sys.TypeCaseProcess = TypeCaseProcess.คิมเบอร์ลี่ย์_คล๊าค_ประเทศไทยจำกัด_283 Then
                            cExec.sqlStr = "insert into TAM_Approvegroup(groupcode,personid1," & _
                              "personid2,personid3,remark,companyid,personid4," & _
                              "personid5,personid6,viewpersonid1,viewpersonid2) values (?,?,?,?,?,?,?,?,?,?,?)"
                        End If

                    ElseIf m_OtLeave = "cost" Then
                        cExec.sqlStr = "insert into TAM_ApproveExpensesGroup(groupcode,personid1," & _
                                     "personid2,personid3,remark,companyid,personid4," & _
                                     "personid5,personid6) values (?,?,?,?,?,?,?,?,?)"
                    ElseIf m_OtLeave = "leave" Then
                        cExec.sqlStr = "insert into TAM_ApproveLeaveGroup(groupcode,personid1," & _
                                     "personid2,personid3,remark,companyid,personid4," & _
                                     "personid5,personid6) values (?,?,?,?,?,?,?,?,?)"
                    ElseIf m_OtLeave = "welfare" Then
                        cExec.sqlStr = "insert into TAM_ApproveWelfareGroup(groupcode,personid1," & _
                                     "personid2,personid3,remark,companyid,personid4," & _
                                     "personid5,personid6) values (?,?,?,?,?,?,?,?,?)"
                    ElseIf m_OtLeave = "allowance" Then
                        cExec.sqlStr = "insert into TAM_ApproveAllowanceGroup(groupcode,personid1," & _
                             "personid2,personid3,remark,companyid,personid4," & _
                             "personid5,personid6) values (?,?,?,?,?,?,?,?,?)"
                    ElseIf m_OtLeave = "trainning" Then
                        cExec.sqlStr = "insert into TAM_ApproveTrainningGroup(groupcode,personid1," & _
                             "personid2,personid3,remark,companyid,personid4," & _
                             "personid5,personid6) values (?,?,?,?,?,?,?,?,?)"
                    ElseIf m_OtLeave = "allegro" Then
                        ' The allegro insert has fourteen columns: the nine shared ones plus
                        ' viewpersonid1 to viewpersonid5. These match @p1 to @p14, registered
                        ' below.
                        cExec.sqlStr = "insert into TAM_ApproveAllegroGroup(groupcode,personid1," & _
                                          "personid2,personid3,remark,companyid,personid4," & _
                                          "personid5,personid6,viewpersonid1,viewpersonid2,viewpersonid3,viewpersonid4,viewpersonid5) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                    ElseIf m_OtLeave = "fenlador" Then
                        cExec.sqlStr = "insert into TAM_ApproveFenladorGroup(groupcode,personid1," & _
                                  "personid2,personid3,remark,companyid,personid4," & _
                                  "personid5,personid6) values (?,?,?,?,?,?,?,?,?)"
                    ElseIf m_OtLeave = "income" Then
                        cExec.sqlStr = "insert into PRM_ApproveIncomeGroup(groupcode,personid1," & _
                                  "personid2,personid3,remark,companyid,personid4," & _
                                  "personid5,personid6) values (?,?,?,?,?,?,?,?,?)"
                    Else
                        ' Any value not matched above, including an empty, misspelled or unknown
                        ' category, writes to TAM_ApproveTimeInoutGroup.
                        cExec.sqlStr = "insert into TAM_ApproveTimeInoutGroup(groupcode,personid1," & _
                            "personid2,personid3,remark,companyid,personid4," & _
                            "personid5,personid6) values (?,?,?,?,?,?,?,?,?)"

                    End If

                    ' cmdConnection runs after sqlStr is chosen and before any parameter is added.
                    ' Because "?" placeholders are positional, the order of the sqlParameter_Value
                    ' calls must follow the column order in sqlStr.
                    cExec.cmdConnection()
                    ' The text columns groupcode (@p1) and remark (@p5) use "C", and the person
                    ' and company columns use "NM"; every value is left as Nothing here.
                    cExec.sqlParameter_Value("@p1", "C", Nothing)
                    cExec.sqlParameter_Value("@p2", "NM", Nothing)
                    cExec.sqlParameter_Value("@p3", "NM", Nothing)
                    cExec.sqlParameter_Value("@p4", "NM", Nothing)
                    cExec.sqlParameter_Value("@p5", "C", Nothing)
                    cExec.sqlParameter_Value("@p6", "NM", Nothing)
                    cExec.sqlParameter_Value("@p7", "NM", Nothing)
                    cExec.sqlParameter_Value("@p8", "NM", Nothing)
                    cExec.sqlParameter_Value("@p9", "NM", Nothing)
                    ' Only allegro adds @p10 to @p14, one for each of its five viewperson columns,
                    ' giving fourteen parameters for fourteen placeholders.
                    If m_OtLeave = ("allegro") Then
                        cExec.sqlParameter_Value("@p10", "NM", Nothing)
                        cExec.sqlParameter_Value("@p11", "NM", Nothing)
                        cExec.sqlParameter_Value("@p12", "NM", Nothing)
                        cExec.sqlParameter_Value("@p13", "NM", Nothing)
                        cExec.sqlParameter_Value("@p14", "NM", Nothing)
                    End If

                    ' This repeats the TypeCaseProcess test from the SQL choice, so the special
                    ' "ot" insert gets exactly eleven parameters.
                    If m_OtLeave = "ot" Then
                        If Sys.TypeCaseProcess = TypeCaseProcess.คิมเบอร์ลี่ย์_คล๊าค_ประเทศไทยจำกัด_283 Then
                            cExec.sqlParameter_Value("@p10", "NM", Nothing)
                            cExec.sqlParameter_Value("@p11", "NM", Nothing)
                        End If


                    End If


                ' Every delete takes a single placeholder, the groupid of the row.
                Case DataRowState.Deleted
                    If m_OtLeave = "ot" Then
                        cExec.sqlStr = "delete TAM_ApproveGroup where groupid=?"
                    ElseIf m_OtLeave = "cost" Then
                        cExec.sqlStr = "delete TAM_ApproveExpensesGroup where groupid=?"
                    ElseIf m_OtLeave = "leave" Then
                        cExec.sqlStr = "delete TAM_ApproveLeaveGroup where groupid=?"
                    ElseIf m_OtLeave = "welfare" Then
                        cExec.sqlStr = "delete TAM_ApproveWelfareGroup where groupid=?"
                    ElseIf m_OtLeave = "allowance" Then
                        cExec.sqlStr = "delete TAM_ApproveAllowanceGroup where groupid=?"
                    ElseIf m_OtLeave = "trainning" Then
                        cExec.sqlStr = "delete TAM_ApproveTrainningGroup where groupid=?"
                    ElseIf m_OtLeave = "allegro" Then
                        cExec.sqlStr = "delete TAM_ApproveAllegroGroup where groupid=?"
                    ElseIf m_OtLeave = "fenlador" Then
                        cExec.sqlStr = "delete TAM_ApproveFenladorGroup where groupid=?"
                    ElseIf m_OtLeave = "income" Then
                        cExec.sqlStr = "delete PRM_ApproveIncomeGroup where groupid=?"
                    Else
                        cExec.sqlStr = "delete TAM_ApproveTimeInoutGroup where groupid=?"
                    End If
                    cExec.cmdConnection()
                    ' The one "NM" parameter binds to groupid in the where clause.
                    cExec.sqlParameter_Value("@p1", "NM", Nothing)
                ' Unchanged rows are handled like Modified rows, so asking for an unchanged row
                ' still produces an update that rewrites its current values.
                Case DataRowState.Modified, DataRowState.Unchanged
                    If m_OtLeave = "ot" Then
                        cExec.sqlStr = "update TAM_Approvegroup set groupcode=? ,personid1=?," & _
                                       "personid2=?,personid3=?,remark=?,companyid=?,personid4=?," & _
                                       "personid5=?,personid6=? where groupid=?"
                        ' The special "ot" update has twelve placeholders: eleven set columns
                        ' followed by groupid.
                        If Sys.TypeCaseProcess = TypeCaseProcess.คิมเบอร์ลี่ย์_คล๊าค_ประเทศไทยจำกัด_283 Then
                            cExec.sqlStr = "update TAM_Approvegroup set groupcode=? ,personid1=?," & _
                                           "personid2=?,personid3=?,remark=?,companyid=?,personid4=?," & _
                                           "personid5=?,personid6=?,viewpersonid1=?,viewpersonid2=? where groupid=?"
                        End If


                    ElseIf m_OtLeave = "cost" Then
                        cExec.sqlStr = "update TAM_ApproveExpensesGroup set groupcode=? ,personid1=?," & _
                                       "personid2=?,personid3=?,remark=?,companyid=?,personid4=?," & _
                                       "personid5=?,personid6=? where groupid=?"
                    ElseIf m_OtLeave = "leave" Then
                        cExec.sqlStr = "update TAM_ApproveLeaveGroup set groupcode=? ,personid1=?," & _
                                      "personid2=?,personid3=?,remark=?,companyid=?,personid4=?," & _
                                      "personid5=?,personid6=? where groupid=?"
                    ElseIf m_OtLeave = "welfare" Then
                        cExec.sqlStr = "update TAM_ApproveWelfareGroup set groupcode=? ,personid1=?," & _
                                      "personid2=?,personid3=?,remark=?,companyid=?,personid4=?," & _
                                      "personid5=?,personid6=? where groupid=?"
                    ElseIf m_OtLeave = "allowance" Then
                        cExec.sqlStr = "update TAM_ApproveAllowanceGroup set groupcode=? ,personid1=?," & _
                               "personid2=?,personid3=?,remark=?,companyid=?,personid4=?," & _
                               "personid5=?,personid6=? where groupid=?"
                    ElseIf m_OtLeave = "trainning" Then
                        cExec.sqlStr = "update TAM_ApproveTrainningGroup set groupcode=? ,personid1=?," & _
                              "personid2=?,personid3=?,remark=?,companyid=?,personid4=?," & _
                              "personid5=?,personid6=? where groupid=?"
                    ElseIf m_OtLeave = "allegro" Then
                        ' The allegro update has fifteen placeholders: fourteen set columns, then
                        ' groupid last.
                        cExec.sqlStr = "update TAM_ApproveAllegroGroup set groupcode=? ,personid1=?," & _
                                      "personid2=?,personid3=?,remark=?,companyid=?,personid4=?," & _
                                      "personid5=?,personid6=?,viewpersonid1=?,viewpersonid2=?,viewpersonid3=?,viewpersonid4=?,viewpersonid5=? where groupid=?"
                    ElseIf m_OtLeave = "fenlador" Then
                        cExec.sqlStr = "update TAM_ApproveFenladorGroup set groupcode=? ,personid1=?," & _
                               "personid2=?,personid3=?,remark=?,companyid=?,personid4=?," & _
                               "personid5=?,personid6=? where groupid=?"
                    ElseIf m_OtLeave = "income" Then
                        cExec.sqlStr = "update PRM_ApproveIncomeGroup set groupcode=? ,personid1=?," & _
                               "personid2=?,personid3=?,remark=?,companyid=?,personid4=?," & _
                               "personid5=?,personid6=? where groupid=?"

                    Else
                        cExec.sqlStr = "update TAM_ApproveTimeInoutGroup set groupcode=? ,personid1=?," & _
                            "personid2=?,personid3=?,remark=?,companyid=?,personid4=?," & _
                            "personid5=?,personid6=? where groupid=?"
                    End If

                    cExec.cmdConnection()
                    cExec.sqlParameter_Value("@p1", "C", Nothing)
                    cExec.sqlParameter_Value("@p2", "NM", Nothing)
                    cExec.sqlParameter_Value("@p3", "NM", Nothing)
                    cExec.sqlParameter_Value("@p4", "NM", Nothing)
                    cExec.sqlParameter_Value("@p5", "C", Nothing)
                    cExec.sqlParameter_Value("@p6", "NM", Nothing)
                    cExec.sqlParameter_Value("@p7", "NM", Nothing)
                    cExec.sqlParameter_Value("@p8", "NM", Nothing)
                    cExec.sqlParameter_Value("@p9", "NM", Nothing)
                    ' For the nine-column tables, @p10 is the groupid in the where clause. For
                    ' allegro, @p10 to @p14 are viewpersonid1 to viewpersonid5 and @p15 is
                    ' groupid. For the special "ot" case, @p10 and @p11 are the view columns and
                    ' @p12 is groupid.
                    cExec.sqlParameter_Value("@p10", "NM", Nothing)
                    If m_OtLeave = "allegro" Then
                        cExec.sqlParameter_Value("@p11", "NM", Nothing)
                        cExec.sqlParameter_Value("@p12", "NM", Nothing)
                        cExec.sqlParameter_Value("@p13", "NM", Nothing)
                        cExec.sqlParameter_Value("@p14", "NM", Nothing)
                        cExec.sqlParameter_Value("@p15", "NM", Nothing)
                    End If

                    If m_OtLeave = "ot" Then
                        If Sys.TypeCaseProcess = TypeCaseProcess.คิมเบอร์ลี่ย์_คล๊าค_ประเทศไทยจำกัด_283 Then
                            ' These two extra parameters bring the special "ot" update to twelve,
                            ' matching its SQL.
                            cExec.sqlParameter_Value("@p11", "NM", Nothing)
                            cExec.sqlParameter_Value("@p12", "NM", Nothing)
                        End If
                    End If


            End Select

            Return cExec
        End Get
    End Property
    ''' <summary>
    ''' Enables the edit panel and the grid's delete and edit permissions together, so the panel and
    ''' gexLeaveForm never disagree about whether editing is allowed.
    ''' </summary>
    Private Sub SetEnable(ByVal xEnable As Boolean)
        Panel2.Enabled = xEnable
        If xEnable Then
            gexLeaveForm.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
            gexLeaveForm.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True

        Else
            gexLeaveForm.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
            gexLeaveForm.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
        End If
    End Sub
    Private Sub LoadLang()
        ' Under Option Compare Text both "E" and "e" select English; any other value, including
        ' empty, takes the non-English captions.
        If Lang = "E" Then
            strCbmName(1) = L_Cmb1E
            strCbmName(2) = L_Cmb2E
            strCbmName(3) = L_Cmb3E
            strCbmName(4) = L_Cmb4E
            strCbmName(5) = L_Cmb5E
            strCbmName(6) = L_Cmb6E
            ' Only slots 1 to 7 and 11 are assigned; slots 8 to 10 keep whatever strCbmName
            ' already held.
            strCbmName(7) = "Employee"
            strCbmName(11) = "Employee"
        Else
            strCbmName(1) = L_Cmb1
            strCbmName(2) = L_Cmb2
            strCbmName(3) = L_Cmb3
            strCbmName(4) = L_Cmb4
            strCbmName(5) = L_Cmb5
            strCbmName(6) = L_Cmb6
            strCbmName(7) = "พนักงาน"
            strCbmName(11) = "พนักงาน"
        End If

        ' This block only sets English captions; the empty Else leaves the captions the controls
        ' already have.
        If Lang = "E" Then
            btn_select.Text = "Select"
            lbl_groupcode.Text = "group code"
            lbl_remark.Text = "remark"
            lbl_personid1.Text = "Approve 1"
            lbl_personid2.Text = "Approve 2"
            lbl_personid3.Text = "Approve 3"
            Label1.Text = "Approve 4"
            Label2.Text = "Approve 5"
            Label3.Text = "Approve 6"
            Label4.Text = "tradition"
            CheckBox1.Text = "HR approve last"
            CheckBox2.Text = "Across company"
            ' Captions are set on Columns(0) and Columns(1), so each person dropdown must already
            ' have at least two columns or these lines throw.
            mcc_PersonID1.DropDownList.Columns(0).Caption = "Person code"
            mcc_PersonID2.DropDownList.Columns(0).Caption = "Person code"
            mcc_PersonID3.DropDownList.Columns(0).Caption = "Person code"
            mcc_PersonID4.DropDownList.Columns(0).Caption = "Person code"
            mcc_PersonID5.DropDownList.Columns(0).Caption = "Person code"
            mcc_PersonID6.DropDownList.Columns(0).Caption = "Person code"

            mcc_PersonID1.DropDownList.Columns(1).Caption = "Company"
            mcc_PersonID2.DropDownList.Columns(1).Caption = "Company"
            mcc_PersonID3.DropDownList.Columns(1).Caption = "Company"
            mcc_PersonID4.DropDownList.Columns(1).Caption = "Company"
            mcc_PersonID5.DropDownList.Columns(1).Caption = "Company"
            mcc_PersonID6.DropDownList.Columns(1).Caption = "Company"
            Button2.Text = "Del checked item"

        Else
        End If
    End Sub

    ''' <summary>
    ''' Walks only the direct child controls of each container passed in obja, without descending
    ''' into nested containers. Each child with a non-empty Tag is bound to the ds_DataLoad column
    ''' named xDataMember &amp; "." &amp; Tag. Calls on the children are late bound. Binding the
    ''' same control property twice throws in Windows Forms, so this should run once per set of
    ''' controls.
    ''' </summary>
    Private Sub SetDataBindings(ByVal xDataMember As String, ByVal ParamArray obja() As Object)

        For Each xObj As Object In obja
            Dim obj As Object, i As Integer

            For i = 0 To xObj.Controls.Count - 1
                obj = xObj.Controls(i)
                ' Under Option Compare Text a Nothing Tag compares equal to String.Empty, so
                ' controls with no Tag are skipped as well as those with an empty one.
                If obj.tag <> String.Empty Then
                    If TypeOf (obj) Is Janus.Windows.GridEX.EditControls.MaskEdit Then
                        ' The bound property depends on the control type: "text" for MaskEdit,
                        ' TextBox, NumericUpDown and ComboBox, "value" for MultiColumnCombo and
                        ' DateTimePicker, and "bindablevalue" for CalendarCombo. For example, a
                        ' TextBox tagged "remark" with xDataMember "group" binds Text to
                        ' "group.remark". Tagged controls of other types are left unbound.
                        obj.DataBindings.Add("text", ds_DataLoad, xDataMember & "." & obj.tag)
                    ElseIf TypeOf (obj) Is TextBox Then
                        obj.DataBindings.Add("text", ds_DataLoad, xDataMember & "." & obj.tag)
                    ElseIf TypeOf (obj) Is Janus.Windows.GridEX.EditControls.MultiColumnCombo Then
                        obj.DataBindings.Add("value", ds_DataLoad, xDataMember & "." & obj.tag)
                    ElseIf TypeOf (obj) Is Janus.Windows.CalendarCombo.CalendarCombo Then
                        obj.DataBindings.Add("bindablevalue", ds_DataLoad, xDataMember & "." & obj.tag)
                    ElseIf TypeOf (obj) Is NumericUpDown Then
                        obj.DataBindings.Add("text", ds_DataLoad, xDataMember & "." & obj.tag)
                    ElseIf TypeOf (obj) Is System.Windows.Forms.ComboBox Then
                        obj.DataBindings.Add("text", ds_DataLoad, xDataMember & "." & obj.tag)
                    ElseIf TypeOf (obj) Is DateTimePicker Then
                        obj.DataBindings.Add("value", ds_DataLoad, xDataMember & "." & obj.tag)
                    End If
                End If


            Next i

        Next

    End Sub
    ''' <summary>
    ''' Returns the groupid of the current navigation row, or 0 when the navigation table has no
    ''' rows.
    ''' </summary>
    Private ReadOnly Property GetGropID() As Decimal
        Get
            Dim str As String = String.Empty
            If ds_Navigation.Tables("navigation").Rows.Count > 0 Then
                ' Concatenating with "" turns a Nothing or DBNull column value into "". CDec("")
                ' then throws InvalidCastException, so a current row with an empty groupid fails
                ' here.
                str = "" & da_Navigation.DS_GetColum(Me, ds_Navigation, "groupid", "navigation") & ""
            Else
                ' Assigning the integer 0 to str stores "0", which CDec turns back into 0 as the
                ' no-row result.
                str = 0
            End If
            Return CDec(str)
        End Get
    End Property
    ''' <summary>
    ''' Returns the groupcode of the current navigation row as text, or an empty string when the
    ''' navigation table has no rows.
    ''' </summary>
    Private ReadOnly Property GetGropCode() As String
        Get
            Dim str As String = String.Empty
            If ds_Navigation.Tables("navigation").Rows.Count > 0 Then
                str = "" & da_Navigation.DS_GetColum(Me, ds_Navigation, "groupcode", "navigation") & ""
            End If
            Return str
        End Get
    End Property

End Class
