Option Compare Text
Option Explicit On 

Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel  ' add in solution explorer

Partial Public Class frmApproveToPerson
    Inherits System.Windows.Forms.Form
    Public WithEvents tlbMenubar As Tiger.ToolBar
 
    ''' <summary>
    ''' The company ID is stored only after InitializeComponent returns, so any handler that fires
    ''' while the designer code runs still sees m_CompanyID as 0.
    ''' </summary>
    Sub New(ByVal xCompanyID As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Set this before any data loading, because queries issued from the form need the company.
        m_CompanyID = xCompanyID
        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on an explicit Dispose. The base form is disposed
        ' on both paths.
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
    Dim chkPos_noEvent As Boolean = False
    ''' <summary>
    ''' Because these are WithEvents, assigning a new CurrencyManager moves the Handles bindings
    ''' from the old manager to the new one. Until one is assigned, no position events arrive.
    ''' </summary>
    Private WithEvents pos_na As CurrencyManager
    Private WithEvents pos_da As CurrencyManager
    'Master dataset and adapter
    Dim ds_Navigation As DataSet = New DataSet
    ''' <summary>
    ''' These field initializers run after MyBase.New and before InitializeComponent, so adoConn
    ''' must already be set when the form is constructed.
    ''' </summary>
    Dim da_Navigation As Mydata = New Mydata(adoConn, "")
    Dim ds_Table As DataSet = New DataSet
    Dim da_Table As Mydata = New Mydata(adoConn, "")
    Dim ds_DataLoad As DataSet = New DataSet
    Dim da_DataLoad As Mydata = New Mydata(adoConn, "")
    Dim LoadTableMaster As New ConnLoadTableMaster

    ''' <summary>
    ''' The 11 is the upper bound, so the array holds 12 names, indexes 0 to 11.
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

    ''' <summary>
    ''' Like the logPerson fields, these have no initializer and hold Nothing until assigned.
    ''' </summary>
    Dim logRemark As String
    Dim logGroupCode As String

End Class
