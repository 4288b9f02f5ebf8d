' Runs a search dialog over approval groups for one company, covering overtime, leave, training,
' welfare, allowance, allegro, fenlador, income or time in/out approvals. The caller sets
' m_OtLeave and iCmb, calls LoadSelect to fill the search-mode combo, and then shows the form. The
' Find button builds a SQL query for the chosen mode, loads the rows into the FindCustomer table
' of ds_Find and binds that table to the grid. Selecting a row stores its GroupID in m_Result, and
' double-clicking a data area closes the dialog with OK so the caller can read it. Option Compare
' Text makes the string tests below case-insensitive, so Sys.Lang "e" matches "E".
Option Compare Text
Imports Brarerix.Lib
Imports Brarerix.BL
Imports Brarerix.FF


Public Class FrmSearchApprove
#Region " Init "
    ''' <summary>
    ''' Holds two tables: "Select", which LoadSelect builds to feed mccSelect, and "FindCustomer",
    ''' which each search fills to feed the grid.
    ''' </summary>
    Private ds_Find As New DataSet
    ''' <summary>
    ''' Fills FindCustomer from the SQL text and, later, reads the GroupID of the grid's current row
    ''' back out of ds_Find.
    ''' </summary>
    Private da_Find As New Mydata(Sys.adoConn, "")
    ''' <summary>
    ''' GroupID of the row selected last, as text. It is reset to "" when reading the row fails, and
    ''' it is what the caller reads once the dialog returns OK.
    ''' </summary>
    Public m_Result As String = ""
    ''' <summary>
    ''' Chooses which family of approval tables every query uses. The setter lower-cases and trims,
    ''' so "OT " is stored as "ot". The getter asserts in debug builds while the value is still
    ''' unset. Any value that is not listed, including "", falls through to the TimeInout tables.
    ''' </summary>
    Public Property m_OtLeave() As String
        Get
            If _OtLeave = "" Then
                Debug.Assert(False, "ต้องกำหนดค่าก่อนว่าสำหรับ approve หรือ ot")
            End If
            Return _OtLeave
        End Get
        Set(ByVal Value As String)
            _OtLeave = Value.ToLower.Trim
        End Set
    End Property
    Private _OtLeave As String = ""
    ''' <summary>
    ''' Only used by search mode 2 and LoadSelect. The values 7 and 11 mean the approved entities
    ''' are persons. Any other value n is formatted into the table name PNM_Cmb{n}.
    ''' </summary>
    Private _iCmb As Integer = 0
    ''' <summary>
    ''' Taken from the constructor and appended as a.companyid to every search, so results never
    ''' cross companies.
    ''' </summary>
    Private m_CompanyID As Integer
    Private TMsg As New Msg

    Public Property iCmb() As Integer
        Get
            Return _iCmb
        End Get
        Set(ByVal Value As Integer)
            _iCmb = Value
        End Set
    End Property

    Sub New(ByVal xCompanyID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_CompanyID = xCompanyID
        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

    ''' <summary>
    ''' Uses the alternate colour scheme whenever Sys.Ck_TypeProgram_Eco is not 1. In English mode
    ''' it hands the form and Panel1 to TMsg to relabel them.
    ''' </summary>
    Private Sub FrmSearchApprove_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Sys.Ck_TypeProgram_Eco <> 1 Then
            BackColor = Color.FromArgb(194, 62, 182)
            Panel1.BackColor = Color.FromArgb(255, 192, 255)
        End If
        If Sys.Lang = "E" Then
            TMsg.SetCtrl(Me, Panel1)
        End If

    End Sub

    ''' <summary>
    ''' Builds one SELECT with three parts: the six approver names, a FROM clause that depends on
    ''' the mode and m_OtLeave, and a WHERE clause collected in mTxt. It then runs the query and
    ''' shows the result count or a not-found message.
    ''' </summary>
    Private Sub bttFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttFind.Click
        ' Single quotes are stripped before the empty check, so input of only quotes and spaces
        ' counts as empty. The same stripping is applied each time the text is spliced into SQL
        ' below.
        If txtFind.Text.Replace("'", "").Trim.Length = 0 Then
            If Sys.Lang = "E" Then
                MsgBox("Please insert word for search", MsgBoxStyle.Exclamation)
            Else
                MsgBox("กรุณาใส่ข้อมูลที่ต้องการค้นหา", MsgBoxStyle.Exclamation)
            End If
            Exit Sub
        Else

            ' Collects the WHERE clause. Each mode appends its match condition, then the company
            ' filter and ORDER BY are added after the Select Case.
            Dim mTxt As String = " where "

            ' Empties the results of the previous search. On the first search FindCustomer does
            ' not exist yet, and the exception is swallowed.
            Try
                ds_Find.Tables("FindCustomer").Clear()

            Catch ex As Exception

            End Try

            ' The Thai names join the first and last names without isnull. The English variant
            ' below puts '-' in place of each missing part, so a person with no English last name
            ' shows as "John -".
            Dim sql As String = "select a.groupid,a.groupcode " _
                                    & ",p1.FnameT + ' ' +  p1.LnameT AS Name1" _
                                    & ",p2.FnameT + ' ' +  p2.LnameT AS Name2" _
                                    & ",p3.FnameT + ' ' +  p3.LnameT AS Name3" _
                                    & ",p4.FnameT + ' ' +  p4.LnameT AS Name4" _
                                    & ",p5.FnameT + ' ' +  p5.LnameT AS Name5" _
                                    & ",p6.FnameT + ' ' +  p6.LnameT AS Name6 "
            If Sys.Lang = "E" Then
                sql = "select a.groupid,a.groupcode " _
                                & ",isnull(p1.FnameE,'-') + ' ' +  isnull(p1.LnameE,'-') AS Name1" _
                                & ",isnull(p2.FnameE ,'-')+ ' ' +  isnull(p2.LnameE ,'-')AS Name2" _
                                & ",isnull(p3.FnameE ,'-')+ ' ' +  isnull(p3.LnameE ,'-')AS Name3" _
                                & ",isnull(p4.FnameE,'-') + ' ' +  isnull(p4.LnameE,'-') AS Name4" _
                                & ",isnull(p5.FnameE,'-') + ' ' +  isnull(p5.LnameE ,'-') AS Name5" _
                                & ",isnull(p6.FnameE,'-') + ' ' +  isnull(p6.LnameE,'-') AS Name6 "
            End If

            ' The extra "code" column is hidden by default and only mode 2 turns it back on.
            Me.gexfind.RootTable.Columns("code").Visible = False

            ' Mode 0 matches the group code, mode 1 matches the approvers' codes and names, and
            ' mode 2 matches the approved person or group. This is the order of the labels
            ' LoadSelect writes.
            Select Case mccSelect.Value
                Case 0
                    'sql
                    If m_OtLeave = "ot" Then
                        sql &= " from TAM_ApproveGroup as a "
                    ElseIf m_OtLeave = "leave" Then
                        sql &= " from TAM_ApproveLeaveGroup as a "
                    ElseIf m_OtLeave = "trainning" Then
                        sql &= " from TAM_ApproveTrainningGroup as a "
                    ElseIf m_OtLeave = "welfare" Then
                        sql &= " from TAM_ApproveWelfareGroup as a "
                    ElseIf m_OtLeave = "allowance" Then
                        sql &= " from TAM_ApproveAllowanceGroup as a "
                    ElseIf m_OtLeave = "allegro" Then
                        sql &= " from TAM_ApproveAllegroGroup as a "
                    ElseIf m_OtLeave = "fenlador" Then
                        sql &= " from TAM_ApproveFenladorGroup as a "
                    ElseIf m_OtLeave = "income" Then
                        sql &= " from PRM_ApproveIncomeGroup as a "
                    Else
                        sql &= " from TAM_ApproveTimeInoutGroup as a "
                    End If
                    'sql
                    mTxt = mTxt & " GroupCode "
                    ' Rdo1 uses LIKE with no added wildcards, so it is an exact match unless the
                    ' user types % or _ in the text. Rdo2 wraps the text in % for a contains
                    ' match.
                    If Rdo1.Checked = True Then
                        mTxt = mTxt & " Like  '" & txtFind.Text.Replace("'", "").Trim & "'"
                    ElseIf Rdo2.Checked = True Then
                        mTxt = mTxt & " Like '%" & txtFind.Text.Replace("'", "").Trim & "%'"
                    End If
                Case 1
                    'sql
                    If m_OtLeave = "ot" Then
                        sql &= " from TAM_ApproveGroup as a "
                    ElseIf m_OtLeave = "leave" Then
                        sql &= " from TAM_ApproveLeaveGroup as a "
                    ElseIf m_OtLeave = "trainning" Then
                        sql &= " from TAM_ApproveTrainningGroup as a "
                    ElseIf m_OtLeave = "welfare" Then
                        sql &= " from TAM_ApproveWelfareGroup as a "
                    ElseIf m_OtLeave = "allowance" Then
                        sql &= " from TAM_ApproveAllowanceGroup as a "
                    ElseIf m_OtLeave = "allegro" Then
                        sql &= " from TAM_ApproveAllegroGroup as a "
                    ElseIf m_OtLeave = "fenlador" Then
                        sql &= " from TAM_ApprovefenladorGroup as a "
                    ElseIf m_OtLeave = "income" Then
                        sql &= " from PRM_ApproveIncomeGroup as a "
                    Else
                        sql &= " from TAM_ApproveTimeInoutGroup as a "
                    End If
                    'sql 
                    If Sys.Lang = "E" Then
                        ' Joins code, first name and last name of all six approvers into one
                        ' string and tests it with a single contains match. For example, typing
                        ' 1001 finds a group whose third approver has code 1001. Each part is
                        ' wrapped in isnull so that an empty approver slot does not turn the whole
                        ' string into NULL.
                        mTxt = mTxt & " isnull(p1.personcode,'') + ' ' + isnull(p1.FnameE,'') + ' ' +  isnull(p1.LnameE,'') " _
                                & " + ' ' + isnull(p2.personcode,'') + ' ' + isnull(p2.FnameE,'') + ' ' +  isnull(p2.LnameE,'')" _
                                & " + ' ' + isnull(p3.personcode,'') + ' ' + isnull(p3.FnameE,'') + ' ' +  isnull(p3.LnameE,'')" _
                                & "+ ' ' + isnull(p4.personcode,'') + ' ' + isnull(p4.FnameE,'') + ' ' +  isnull(p4.LnameE,'')" _
                                & " + ' ' + isnull(p5.personcode,'') + ' ' + isnull(p5.FnameE,'')" _
                                & "+ ' ' +  isnull(p5.LnameE,'') + ' ' + isnull(p6.personcode,'') + ' ' + isnull(p6.FnameE,'') + ' ' +  isnull(p6.LnameE,'') "
                    Else
                        mTxt = mTxt & " isnull(p1.personcode,'') + ' ' + isnull(p1.FnameT,'') + ' ' +  isnull(p1.LnameT,'') " _
                                & " + ' ' + isnull(p2.personcode,'') + ' ' + isnull(p2.FnameT,'') + ' ' +  isnull(p2.LnameT,'')" _
                                & " + ' ' + isnull(p3.personcode,'') + ' ' + isnull(p3.FnameT,'') + ' ' +  isnull(p3.LnameT,'')" _
                                & "+ ' ' + isnull(p4.personcode,'') + ' ' + isnull(p4.FnameT,'') + ' ' +  isnull(p4.LnameT,'')" _
                                & " + ' ' + isnull(p5.personcode,'') + ' ' + isnull(p5.FnameT,'')" _
                                & "+ ' ' +  isnull(p5.LnameT,'') + ' ' + isnull(p6.personcode,'') + ' ' + isnull(p6.FnameT,'') + ' ' +  isnull(p6.LnameT,'') "
                    End If
                    mTxt = mTxt & " Like '%" & txtFind.Text.Replace("'", "").Trim & "%'"
                Case 2
                    Me.gexfind.RootTable.Columns("code").Visible = True
                    ' The split between 7 or 11 and all other values matches the Thai label
                    ' LoadSelect picks for the third mode.
                    If iCmb = 7 Or iCmb = 11 Then
                        If Sys.Lang = "E" Then
                            Me.gexfind.RootTable.Columns("code").Caption = "Approved"
                        Else
                            Me.gexfind.RootTable.Columns("code").Caption = "พนักงาน ที่ถูกอนุมัติ"
                        End If
                        ' The value of Sys.Lang is formatted into the column names. With "E" they
                        ' read InitialE, FnameE and LnameE. The same expression is used both as
                        ' the displayed code column and as the search target.
                        mTxt = mTxt & String.Format(" PNT_Person.personcode + ' ' + PNM_Initial.Initial{0} + ' ' +  isnull(PNT_Person.personcode,'-') + ' ' + isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') ", Sys.Lang)

                        sql = sql & String.Format(",PNT_Person.personcode + ' ' + PNM_Initial.Initial{0} + ' ' +  isnull(PNT_Person.personcode,'-') + ' ' + isnull(PNT_Person.Fname{0},'-') + ' ' +  isnull(PNT_Person.Lname{0},'-') AS code ", Sys.Lang)

                        If m_OtLeave = "ot" Then
                            ' Starts from the link table of approved entities and left-joins the
                            ' group as alias a. This lets the p1 to p6 joins and the company
                            ' filter below refer to a. A group with several approved entities
                            ' therefore comes back once per entity.
                            sql = sql & " from TAM_ApproveCmb left outer join TAM_ApproveGroup as a on TAM_ApproveCmb.groupid = a.groupid left outer join pnt_person on TAM_ApproveCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid "
                        ElseIf m_OtLeave = "leave" Then
                            sql = sql & " from TAM_ApproveLeaveCmb left outer join TAM_ApproveLeaveGroup as a on TAM_ApproveLeaveCmb.groupid = a.groupid left outer join pnt_person on TAM_ApproveLeaveCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid "
                        ElseIf m_OtLeave = "trainning" Then
                            sql = sql & " from TAM_ApproveTrainningCmb left outer join TAM_ApproveTrainningGroup  as a on TAM_ApproveTrainningCmb.groupid = a.groupid left outer join pnt_person on TAM_ApproveTrainningCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid "
                        ElseIf m_OtLeave = "welfare" Then
                            sql = sql & " from TAM_ApproveWelfareCmb left outer join TAM_ApproveWelfareGroup  as a on TAM_ApproveWelfareCmb.groupid = a.groupid left outer join pnt_person on TAM_ApproveWelfareCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid "
                        ElseIf m_OtLeave = "allowance" Then
                            sql = sql & " from TAM_ApproveAllowanceCmb left outer join TAM_ApproveAllowanceGroup  as a on TAM_ApproveAllowanceCmb.groupid = a.groupid left outer join pnt_person on TAM_ApproveAllowanceCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid "
                        ElseIf m_OtLeave = "allegro" Then
                            sql = sql & " from TAM_ApproveAllegroCmb left outer join TAM_ApproveAllegroGroup  as a on TAM_ApproveAllegroCmb.groupid = a.groupid left outer join pnt_person on TAM_ApproveAllegroCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid "
                        ElseIf m_OtLeave = "fenlador" Then
                            sql = sql & " from TAM_ApproveFenladorCmb left outer join TAM_ApproveFenladorGroup  as a on TAM_ApproveFenladorCmb.groupid = a.groupid left outer join pnt_person on TAM_ApproveFenladorCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid "
                        ElseIf m_OtLeave = "income" Then
                            sql = sql & " from PRM_ApproveIncomeCmb left outer join PRM_ApproveIncomeGroup as a on PRM_ApproveIncomeCmb.groupid = a.groupid left outer join pnt_person on PRM_ApproveIncomeCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid "
                        Else
                            sql = sql & " from TAM_ApproveTimeInoutCmb left outer join TAM_ApproveTimeInoutGroup as a on TAM_ApproveTimeInoutCmb.groupid = a.groupid left outer join pnt_person on TAM_ApproveTimeInoutCmb.cmbid = pnt_person.personid left outer join PNM_Initial on pnt_person.initialid = PNM_Initial.initialid "
                        End If
                    Else
                        If Sys.Lang = "E" Then
                            Me.gexfind.RootTable.Columns("code").Caption = "Approved"
                        Else
                            Me.gexfind.RootTable.Columns("code").Caption = "กลุ่ม ที่ถูกอนุมัติ"
                        End If
                        ' With iCmb = 3 this reads Cmb3Code from pnm_cmb3, followed by the Thai
                        ' name, a slash and the English name.
                        mTxt = mTxt & String.Format(" isnull(pnm_cmb{0}.Cmb{0}Code,'') + ' ' + pnm_cmb{0}.Cmb{0}namet + '/' + isnull(pnm_cmb{0}.Cmb{0}namee,'') ", iCmb)
                        sql = sql & String.Format(",isnull(pnm_cmb{0}.Cmb{0}Code,'') + ' ' + pnm_cmb{0}.Cmb{0}namet + '/' + isnull(pnm_cmb{0}.Cmb{0}namee,'') as code ", iCmb)
                        If m_OtLeave = "ot" Then
                            sql &= " from TAM_ApproveCmb "
                            ' The link table's cmbid is matched to the Cmb{n}ID key of the chosen
                            ' PNM_Cmb table, so cmbid means a person id only when iCmb is 7 or 11.
                            sql &= String.Format(" left outer join TAM_ApproveGroup as a on TAM_ApproveCmb.groupid = a.groupid left outer join PNM_Cmb{0} on TAM_ApproveCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID ", iCmb)
                        ElseIf m_OtLeave = "leave" Then
                            sql &= " from TAM_ApproveLeaveCmb "
                            sql &= String.Format(" left outer join TAM_ApproveLeaveGroup as a on TAM_ApproveLeaveCmb.groupid = a.groupid left outer join PNM_Cmb{0} on TAM_ApproveLeaveCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID  ", iCmb)
                        ElseIf m_OtLeave = "trainning" Then
                            sql &= " from TAM_ApproveTrainningCmb "

                            sql &= String.Format(" left outer join TAM_ApproveTrainningGroup as a on TAM_ApproveTrainningCmb.groupid = a.groupid left outer join PNM_Cmb{0} on TAM_ApproveTrainningCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID  ", iCmb)
                        ElseIf m_OtLeave = "welfare" Then
                            sql &= " from TAM_ApproveWelfareCmb "

                            sql &= String.Format(" left outer join TAM_ApproveWelfareGroup as a on TAM_ApproveWelfareCmb.groupid = a.groupid left outer join PNM_Cmb{0} on TAM_ApproveWelfareCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID  ", iCmb)
                        ElseIf m_OtLeave = "allowance" Then
                            sql &= " from TAM_ApproveAllowanceCmb "

                            sql &= String.Format(" left outer join TAM_ApproveAllowanceGroup as a on TAM_ApproveAllowanceCmb.groupid = a.groupid left outer join PNM_Cmb{0} on TAM_ApproveAllowanceCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID  ", iCmb)
                        ElseIf m_OtLeave = "allegro" Then
                            sql &= " from TAM_ApproveAllegroCmb "

                            sql &= String.Format(" left outer join TAM_ApproveAllegroGroup as a on TAM_ApproveAllegroCmb.groupid = a.groupid left outer join PNM_Cmb{0} on TAM_ApproveAllegroCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID  ", iCmb)
                        ElseIf m_OtLeave = "fenlador" Then
                            sql &= " from TAM_ApproveFenladorCmb "

                            sql &= String.Format(" left outer join TAM_ApproveFenladorGroup as a on TAM_ApproveFenladorCmb.groupid = a.groupid left outer join PNM_Cmb{0} on TAM_ApproveFenladorCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID  ", iCmb)
                        ElseIf m_OtLeave = "income" Then
                            sql &= " from PRM_ApproveIncomeCmb "

                            sql &= String.Format(" left outer join PRM_ApproveIncomeGroup as a on PRM_ApproveIncomeCmb.groupid = a.groupid left outer join PNM_Cmb{0} on PRM_ApproveIncomeCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID  ", iCmb)
                        Else
                            sql &= " from TAM_ApproveTimeInoutCmb "
                            sql &= String.Format(" left outer join TAM_ApproveTimeInoutGroup as a on TAM_ApproveTimeInoutCmb.groupid = a.groupid left outer join PNM_Cmb{0} on TAM_ApproveTimeInoutCmb.cmbid = PNM_Cmb{0}.Cmb{0}ID  ", iCmb)
                        End If
                    End If
                    ' Mode 2 always uses a contains match, whatever radio button is checked.
                    mTxt = mTxt & " Like '%" & txtFind.Text.Replace("'", "").Trim & "%'"
            End Select

            ' Added after the mode's condition. In mode 2, link rows without a matching group have
            ' a NULL companyid and so drop out.
            mTxt = mTxt & " and a.companyid= " & m_CompanyID
            ' The six approver joins are appended in every mode, after that mode's FROM clause.
            ' The select list and mode 1's condition both use the aliases p1 to p6 defined here.
            sql = sql & " left join pnt_person as p1 on a.personid1 = p1.PersonID" _
                            & " left join pnt_person as p2 on a.personid2 = p2.PersonID" _
                            & " left join pnt_person as p3 on a.personid3 = p3.PersonID" _
                             & " left join pnt_person as p4 on a.personid4 = p4.PersonID" _
                                & " left join pnt_person as p5 on a.personid5 = p5.PersonID" _
                                & " left join pnt_person as p6 on a.personid6 = p6.PersonID "
            sql = sql & mTxt & " order by groupcode asc"

            da_Find.GetDataset(ds_Find, sql, "FindCustomer")

            gexfind.SetDataBinding(ds_Find, "FindCustomer")

            ' Grows the form to show the grid and puts the row count in the title bar. When there
            ' are no rows, focus goes back to the text box with its text selected so the user can
            ' retype.
            If (ds_Find.Tables("FindCustomer").Rows.Count > 0) Then
                Me.Height = 400


                gexfind.Focus()
                If Sys.Lang = "E" Then
                    Me.Text = "Data found : " & ds_Find.Tables("FindCustomer").Rows.Count
                Else
                    Me.Text = "ค้นหา พบข้อมูล : " & ds_Find.Tables("FindCustomer").Rows.Count
                End If
            Else
                If Sys.Lang = "E" Then
                    Me.Text = "Search"
                    MessageBox.Show("Data not found.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Me.Text = "ค้นหา"
                    MessageBox.Show("ไม่พบข้อมูล กรุณาลองใหม่อีกครั้ง", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                txtFind.Focus()
                txtFind.SelectAll()

            End If
        End If

    End Sub

    ''' <summary>
    ''' m_Result is kept up to date by SelectionChanged, so this handler only has to close the
    ''' dialog.
    ''' </summary>
    Private Sub gexfind_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gexfind.DoubleClick
        Dim h As Janus.Windows.GridEX.GridArea = Me.gexfind.HitTest()
        If h = Janus.Windows.GridEX.GridArea.Cell Or h = Janus.Windows.GridEX.GridArea.IncrementalSearch Or h = Janus.Windows.GridEX.GridArea.Records Or h = Janus.Windows.GridEX.GridArea.Scroll Or h = Janus.Windows.GridEX.GridArea.Totals Then
            ' The result ends ShowDialog and hides the form, which stays alive so the caller can
            ' still read m_Result. Double-clicks on headers and other non-data areas are ignored.
            Me.DialogResult = DialogResult.OK

        End If
    End Sub

    ''' <summary>
    ''' Reads GroupID from the grid's current row through da_Find. When FindCustomer is empty,
    ''' m_Result keeps its earlier value. Any exception, for example when the table has not been
    ''' created yet, resets it to "".
    ''' </summary>
    Private Sub gexfind_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gexfind.SelectionChanged
        Try
            If ds_Find.Tables("FindCustomer").Rows.Count > 0 Then
                m_Result = CType(da_Find.DS_GetColum(Me, ds_Find, "GroupID", "FindCustomer"), String)
            End If
        Catch ex As Exception
            m_Result = ""
        End Try
    End Sub

    ''' <summary>
    ''' Moves focus back to the search box each time the form is activated.
    ''' </summary>
    Private Sub FrmSearchApprove_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtFind.Focus()
    End Sub
    ''' <summary>
    ''' Builds the "Select" table of search modes and binds it to mccSelect. Run it once per form,
    ''' after iCmb is set: the Thai third label depends on iCmb, and adding a second table named
    ''' "Select" to ds_Find would throw.
    ''' </summary>
    Public Sub LoadSelect()
        Dim dt As New DataTable
        dt.TableName = "Select"
        dt.Columns.Add(New DataColumn("ID", GetType(Integer)))
        dt.Columns.Add(New DataColumn("ColName", GetType(String)))
        ' The auto-increment seed of 1 does not matter in practice, because the loop writes ID
        ' explicitly as 0, 1 and 2. This matches the case values in bttFind_Click.
        dt.Columns(0).AutoIncrement = True
        dt.Columns(0).AutoIncrementStep = 1
        dt.Columns(0).AutoIncrementSeed = 1
        ds_Find.Tables.Add(dt)
        Dim aName() As String = {"รหัสกลุ่ม", "รหัส/ชื่อผู้อนุมัติ", "รหัส/ชื่อผู้ถูกอนุมัติ"}
        If Sys.Lang = "E" Then
            ' The English labels replace the whole array, so the iCmb-based wording is applied
            ' only to the Thai labels.
            aName = New String() {"Group code", "Approver code/name", "Approved code/name"}

        Else
            If iCmb = 7 Or iCmb = 11 Then
                aName(2) = "พนักงาน ที่ถูกอนุมัติ"
            Else
                aName(2) = "กลุ่ม ที่ถูกอนุมัติ"
            End If

        End If

        For i As Integer = 0 To aName.Length - 1
            Dim dr As DataRow = ds_Find.Tables("Select").NewRow
            dr("ID") = i
            dr("ColName") = aName(i)
            ds_Find.Tables("Select").Rows.Add(dr)
        Next
        mccSelect.SetDataBinding(ds_Find, "Select")
        ' Makes group-code search the default mode.
        mccSelect.Value = 0
    End Sub


    Private Sub txtFind_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFind.KeyPress
        ' Asc of the Enter key is 13, which equals Keys.Enter. Pressing Enter only moves focus to
        ' the Find button and does not run the search itself.
        If Asc(e.KeyChar) = Keys.Enter Then
            bttFind.Focus()

        End If

    End Sub

End Class
