' A company's approval-group editor: a group code, a remark, up to six approver combos, five
' viewer combos, PMK text fields and a member grid, driven from one toolbar. loadDataSelect fills
' ds_Table "pnt_person" once through LoadPerson and binds every staff list and the member grid to
' it and to ds_DataLoad. Toolbar buttons then work on two binding positions: pos_da for the record
' being added, edited or cancelled, and pos_na for moving through the group list. Save and Delete
' raise chkPos_noEvent while SaveData runs and reload through LoadData afterwards.
Option Compare Text
Option Explicit On 

Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel  ' add in solution explorer

Partial Public Class frmApproveToPerson
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Every action on the form arrives through this toolbar's ButtonClick and is chosen by the
    ''' button's Tag, not by its position.
    ''' </summary>
    Public WithEvents tlbMenubar As Tiger.ToolBar
 
    ''' <summary>
    ''' The company ID is stored after InitializeComponent, and LoadPerson filters staff by it
    ''' unless all companies are shown.
    ''' </summary>
    Sub New(ByVal xCompanyID As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_CompanyID = xCompanyID
        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImgView As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents img As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents ButtonBar1 As Janus.Windows.ButtonBar.ButtonBar
    Friend WithEvents ButtonBarContainerControl1 As Janus.Windows.ButtonBar.ButtonBarContainerControl
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Sta_showcode As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Sta_showrecord As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sta_status As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mcc_PersonID1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PersonID2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcc_PersonID3 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txt_groupcode As System.Windows.Forms.TextBox
    Friend WithEvents txt_remark As System.Windows.Forms.TextBox
    Friend WithEvents lbl_groupcode As System.Windows.Forms.Label
    Friend WithEvents lbl_personid1 As System.Windows.Forms.Label
    Friend WithEvents lbl_personid2 As System.Windows.Forms.Label
    Friend WithEvents lbl_personid3 As System.Windows.Forms.Label
    Friend WithEvents lbl_remark As System.Windows.Forms.Label
    Friend WithEvents btn_select As System.Windows.Forms.Button
    Friend WithEvents mcc_approveotgroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents gexLeaveForm As Janus.Windows.GridEX.GridEX
    Friend WithEvents gexTree As Janus.Windows.GridEX.GridEX
    ''' <summary>
    ''' The toolbar sets this flag to True only while SaveData runs for Delete or Save, and clears
    ''' it as soon as the call returns.
    ''' </summary>
    Dim chkPos_noEvent As Boolean = False
    ''' <summary>
    ''' pos_na holds the navigation position, which First, Prev, Next and Last set, while pos_da
    ''' holds the edited record through AddNew and CancelCurrentEdit.
    ''' </summary>
    Private WithEvents pos_na As CurrencyManager
    Private WithEvents pos_da As CurrencyManager
    'Master dataset and adapter
    Dim ds_Navigation As DataSet = New DataSet
    ''' <summary>
    ''' Each dataset has its own Mydata adapter on the shared adoConn.
    ''' </summary>
    Dim da_Navigation As Mydata = New Mydata(adoConn, "")
    Dim ds_Table As DataSet = New DataSet
    Dim da_Table As Mydata = New Mydata(adoConn, "")
    Dim ds_DataLoad As DataSet = New DataSet
    Dim da_DataLoad As Mydata = New Mydata(adoConn, "")
    Dim LoadTableMaster As New ConnLoadTableMaster

    ''' <summary>
    ''' VB bounds arrays by their upper index, so this array holds 12 names, indexes 0 to 11.
    ''' </summary>
    Dim strCbmName(11) As String
    Private frmFind As FrmSearchApprove
    Private TMsg As Msg = New Msg
    Private _OtLeave As String
    Private IsAOT As Boolean = False
    Dim m_CompanyID As Integer
    Dim _iCmb As Integer = 0
    Dim PMKApprovePattern As String = ""

    'LogData
    Dim logPerson1 As String
    Dim logPerson2 As String
    Dim logPerson3 As String
    Dim logPerson4 As String
    Dim logPerson5 As String
    Dim logPerson6 As String

    Dim logRemark As String
    Dim logGroupCode As String
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar

    ''' <summary>
    ''' Sets the toolbar through Sys.ToolsBarADE: adding or editing leaves only Save and Cancel;
    ''' browsing offers every action, or only Add and Close while the company has no group.
    ''' </summary>
    Private Sub SetToolbarADE(ByVal mode As mDBType)
        Select Case mode
            Case mDBType.Add, mDBType.Edit
                ToolsBarADE(tlbMenubar, mDBType.Search)
            Case mDBType.NORMAL
                ' This line needs the "navigation" table to exist already. An empty table picks
                ' Defalt, which the summary describes as offering only Add and Close.
                If ds_Navigation.Tables("navigation").Rows.Count = 0 Then
                    ToolsBarADE(tlbMenubar, mDBType.Defalt)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.DisplayByNo)
                End If
            ' Any other mode goes to ToolsBarADE unchanged.
            Case Else
                ToolsBarADE(tlbMenubar, mode)
        End Select
    End Sub

    ''' <summary>
    ''' The staff lists (approver combos, the tree's and the copy dialog's names) and the member
    ''' list's binding. The lists start across companies when the stored setting says so.
    ''' </summary>
    Private Sub loadDataSelect()
        Dim allCompanies As Boolean = False
        Try
            ' If the config row or its ShowAllCompany field can't be read as a Boolean, the
            ' exception is swallowed and allCompanies stays False, so only this company's staff
            ' are loaded.
            allCompanies = TAM_ConfigProgramTime_Row()!ShowAllCompany
        Catch ex As Exception
        End Try
        LoadPerson(allCompanies)
        ' This binding comes after LoadPerson, which creates the "pnt_person" table.
        gexTree.DropDowns(0).SetDataBinding(ds_Table, "pnt_person")
        gexLeaveForm.SetDataBinding(ds_DataLoad, "TAM_ApprovecmbShow")
    End Sub

    ''' <summary>
    ''' Reloads the active staff, of this company or of all companies, into ds_Table "pnt_person"
    ''' and the approver and viewer combos.
    ''' </summary>
    Private Sub LoadPerson(ByVal allCompanies As Boolean)
        ' Lang picks the language-specific columns. Nulls become empty strings joined by spaces,
        ' so a null Initial with Fname "Ann" and Lname "Lee" gives " Ann Lee". The company filter
        ' is added with AND, so the text ending in L_Wh must already contain a WHERE clause.
        Dim sql As String = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, isnull(PNM_Initial.Initial" & Lang & _
            ",'') + ' ' + isnull(PNT_Person.Fname" & Lang & ",'') + ' ' + isnull(PNT_Person.Lname" & Lang & ",'') AS name, " & _
            "COM_Company.company_name" & Lang & " AS company" & SqlForm & _
            " LEFT JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.id_company " & L_Wh
        ' The positional "?" is added only when its parameter will also be supplied. cmdConnection
        ' must run before sqlParameter_Value attaches m_CompanyID to it.
        If Not allCompanies Then sql &= " AND PNT_Person.CompanyID = ?"
        Using cn As New connExecute
            cn.sqlStr = sql & " ORDER BY PNT_Person.PersonCode"
            cn.cmdConnection()
            If Not allCompanies Then cn.sqlParameter_Value("@p1", "I", m_CompanyID)
            ' DataTable.Load appends rows when the table has no primary key, so clearing first
            ' stops a second load from duplicating every person.
            If ds_Table.Tables.Contains("pnt_person") Then ds_Table.Tables("pnt_person").Clear()
            ds_Table.Load(cn.ExecuteReader(), LoadOption.OverwriteChanges, "pnt_person")
        End Using
        ' All eleven combos, six approver and five viewer, bind to the same table, so one reload
        ' refreshes them all.
        For Each mcc As Janus.Windows.GridEX.EditControls.MultiColumnCombo In New Janus.Windows.GridEX.EditControls.MultiColumnCombo() { _
            mcc_PersonID1, mcc_PersonID2, mcc_PersonID3, mcc_PersonID4, mcc_PersonID5, mcc_PersonID6, _
            mcc_ViewPersonID1, mcc_ViewPersonID2, mcc_ViewPersonID3, mcc_ViewPersonID4, mcc_ViewPersonID5}
            mcc.SetDataBinding(ds_Table, "pnt_person")
        Next
    End Sub

    ''' <summary>
    ''' The toolbar buttons by Tag: 1 Add, 2 Edit, 3 Delete, 4 Save, 5 Cancel, 6 First, 7 Prev,
    ''' 8 Next, 9 Last, 10 Search, 13 Close. The toolbar takes no focus, so the field being edited
    ''' is validated first to hand its value to its binding.
    ''' </summary>
    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        Validate()
        Select Case CStr(e.Button.Tag)
            Case "1"
                ' When ckEditData_FormTextBox returns True, Add stops here. Close uses the same
                ' check.
                If ckEditData_FormTextBox() Then Exit Sub
                ' Clearing ds_DataLoad removes the previous group's rows, including the member
                ' grid's, before pos_da starts the new record.
                ds_DataLoad.Clear()
                pos_da.AddNew()
                ' A new group starts with no PMK steps and no Sunday approver.
                For Each t As TextBox In {txtPMK1, txtPMK2, txtPMK3, txtPMK4, txtPMK5, txtPMK6}
                    t.Text = ""
                Next
                ' Index -1 leaves the combo with no selection.
                ComboBox1.SelectedIndex = -1
                SetEnable(True)
                SetToolbarADE(mDBType.Add)
                txt_groupcode.Focus()
            Case "2"
                SetEnable(True)
                SetToolbarADE(mDBType.Edit)
                txt_groupcode.Focus()
            Case "3"
                ' The default button is No, so pressing Enter doesn't delete. The current group is
                ' expected to be row 0 of TAM_Approvegroup.
                If MessageBox.Show(TMsg(GetGropCode), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    ds_DataLoad.Tables("TAM_Approvegroup").Rows(0).Delete()
                    chkPos_noEvent = True
                    ' When SaveData returns False, the navigation list is reloaded before LoadData
                    ' refreshes the detail.
                    If Not SaveData() Then LoadNavigation()
                    chkPos_noEvent = False
                    LoadData()
                    SetToolbarADE(mDBType.NORMAL)
                End If
            Case "4"
                chkPos_noEvent = True
                ' The form leaves edit mode and reloads only when SaveData returns False.
                ' Otherwise the fields stay enabled with Save and Cancel available.
                Dim failed As Boolean = SaveData()
                chkPos_noEvent = False
                If Not failed Then
                    LoadData()
                    SetEnable(False)
                    SetToolbarADE(mDBType.NORMAL)
                End If
            Case "5"
                ' CancelCurrentEdit ends a pending AddNew or edit on the binding. RejectChanges
                ' then reverts rows already committed to ds_DataLoad, and LoadData redraws from
                ' the store.
                pos_da.CancelCurrentEdit()
                ds_DataLoad.RejectChanges()
                LoadData()
                SetEnable(False)
                SetToolbarADE(mDBType.NORMAL)
            Case "6"
                pos_na.Position = 0
            Case "7"
                ' CurrencyManager keeps Position between 0 and Count-1, so Prev on the first group
                ' and Next on the last leave the position unchanged. For example, with 5 groups at
                ' position 4, Next stays at 4.
                pos_na.Position -= 1
            Case "8"
                pos_na.Position += 1
            Case "9"
                pos_na.Position = pos_na.Count - 1
            Case "10"
                ' Only a chosen result (a double-click) moves the tree; m_Result keeps the last one.
                ' Mono keeps the last DialogResult into the next ShowDialog.
                frmFind.DialogResult = DialogResult.None
                If frmFind.ShowDialog(Me) = DialogResult.OK AndAlso frmFind.m_Result <> "" Then
                    ' The returned value is matched for equality against the groupid column of the
                    ' tree's root table.
                    gexTree.Find(gexTree.RootTable.Columns("groupid"), Janus.Windows.GridEX.ConditionOperator.Equal, frmFind.m_Result, -1, 1)
                End If
            Case "13"
                ' The form closes only when the check finds nothing that stops it, the same check
                ' that guards Add.
                If Not ckEditData_FormTextBox() Then Close()
        End Select
    End Sub

    ''' <summary>
    ''' The status panels are owner-drawn: each shows its text.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal e As StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        ' No horizontal flag is given, so text is drawn left-aligned, centred vertically, in black
        ' whatever the panel's colours.
        TextRenderer.DrawText(e.Graphics, e.Panel.Text, e.Font, e.Bounds, Color.Black, TextFormatFlags.VerticalCenter)
    End Sub

End Class
