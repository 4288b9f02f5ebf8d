Imports System.Collections.Specialized
Imports System.Configuration

Namespace My

    ''' <summary>
    ''' The start: sets the Sys values that the forms read, then opens the approval-group screen for
    ''' one company, request type (m_OtLeave) and kind of member (iCmb). Every value comes from the
    ''' appSettings of the program's configuration and can be given again on the command line as
    ''' Name=Value, for example "m_OtLeave=leave Lang=E".
    ''' </summary>
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = CreateMainForm(Me.CommandLineArgs)
        End Sub

        Friend Shared Function CreateMainForm(ByVal args As IEnumerable(Of String)) As frmApproveToPerson
            Dim s As New NameValueCollection(ConfigurationManager.AppSettings)
            For Each a As String In args
                Dim i As Integer = a.IndexOf("="c)
                If i > 0 Then s(a.Substring(0, i).TrimStart("-"c, "/"c)) = a.Substring(i + 1)
            Next
            Sys.Lang = s("Lang")
            Sys.LoginUser = s("LoginUser")
            Sys.LoginUserID = s("LoginUserID")
            Sys.sqlcon = If(s("sqlcon"), ConfigurationManager.ConnectionStrings("ApproveForm").ConnectionString)
            Sys.TypeCaseProcess = [Enum].Parse(GetType(TypeCaseProcess), s("TypeCaseProcess"))
            Sys.TypeCaseProcessชุดเล็ก = [Enum].Parse(GetType(E_TigerTypeCase), s("TypeCaseProcessชุดเล็ก"))
            Sys.Ck_TypeProgram_Eco = CInt(s("Ck_TypeProgram_Eco"))
            Sys.AppName = s("AppName")
            Sys.L_Cmb1 = s("L_Cmb1")
            Sys.L_Cmb2 = s("L_Cmb2")
            Sys.L_Cmb3 = s("L_Cmb3")
            Sys.L_Cmb4 = s("L_Cmb4")
            Sys.L_Cmb5 = s("L_Cmb5")
            Sys.L_Cmb6 = s("L_Cmb6")
            Sys.L_Cmb1E = s("L_Cmb1E")
            Sys.L_Cmb2E = s("L_Cmb2E")
            Sys.L_Cmb3E = s("L_Cmb3E")
            Sys.L_Cmb4E = s("L_Cmb4E")
            Sys.L_Cmb5E = s("L_Cmb5E")
            Sys.L_Cmb6E = s("L_Cmb6E")
            Sys.L_Wh = s("L_Wh")
            Dim form As New frmApproveToPerson(CInt(s("CompanyID")))
            form.m_OtLeave = s("m_OtLeave")
            form.iCmb = CInt(s("iCmb"))
            Return form
        End Function
    End Class

End Namespace
