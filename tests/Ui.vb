Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Test helpers: every test body runs on one thread that owns all windows, on a fresh copy of the
''' stand-in database with the sample data. Message boxes are answered from a queue (OK when it is
''' empty) and their texts kept in Messages; a dialog shown modally can be handed to an action.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Answers As New Queue(Of DialogResult)
    Private ReadOnly Pending As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private _failure As Exception
    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private _thread As Thread
    Private _pump As Control
    Private _queued As Integer
    Private _template As String

    Public Sub Run(body As Action)
        If _thread Is Nothing Then
            _thread = New Thread(Sub()
                                     For Each a As Action In Work.GetConsumingEnumerable
                                         a()
                                     Next
                                 End Sub) With {.IsBackground = True}
            _thread.SetApartmentState(ApartmentState.STA)
            _thread.Start()
        End If
        Dim err As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         Prepare()
                         body()
                         If _failure IsNot Nothing Then Throw _failure
                     Catch ex As Exception
                         err = ex
                     Finally
                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                             f.Dispose()
                         Next
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(180000) Then Throw New TimeoutException("the test did not end")
        If err IsNot Nothing Then Throw New Exception(err.ToString, err)
    End Sub

    Private Sub Prepare()
        Messages.Clear()
        Answers.Clear()
        Pending.Clear()
        _failure = Nothing
        If _pump Is Nothing Then
            _pump = New Control
            _pump.CreateControl()
            Dim poller As New Thread(Sub()
                                         Do
                                             Thread.Sleep(40)
                                             If Interlocked.Exchange(_queued, 1) = 0 Then _pump.BeginInvoke(New Action(AddressOf Tick))
                                         Loop
                                     End Sub) With {.IsBackground = True}
            poller.Start()
        End If
        Dim dir As String = Path.Combine(Path.GetTempPath, "approveform-tests")
        Directory.CreateDirectory(dir)
        If _template Is Nothing Then
            _template = Path.Combine(dir, "template-" & Guid.NewGuid.ToString("N") & ".db")
            Sys.sqlcon = "Data Source=" & _template & ";Schema=Schema.sql;Data=SampleData.sql"
            Using c As New connExecute
                c.Connection.Open()
            End Using
        End If
        Dim db As String = Path.Combine(dir, Guid.NewGuid.ToString("N") & ".db")
        File.Copy(_template, db)
        Sys.sqlcon = "Data Source=" & db
        Sys.Lang = "T"
        Sys.TypeCaseProcess = TypeCaseProcess.Normal_1
        Sys.MenuADD = "" : Sys.MenuEDIT = "" : Sys.MenuDEL = ""
    End Sub

    ''' <summary>
    ''' The next message boxes get these answers, in order.
    ''' </summary>
    Public Sub Answer(ParamArray results() As DialogResult)
        For Each r As DialogResult In results
            Answers.Enqueue(r)
        Next
    End Sub

    ''' <summary>
    ''' The next form of type T that shows is handed to the action.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(act As Action(Of T))
        Pending.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) act(CType(f, T))))
    End Sub

    ''' <summary>
    ''' The next time this file chooser shows, the file's path is typed into its name box and Open
    ''' is pressed.
    ''' </summary>
    Public Sub ChooseFile(chooser As FileDialog, file As String)
        Dim hidden = BindingFlags.NonPublic Or BindingFlags.Instance
        Pending.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic),
            Sub(f)
                CType(GetType(FileDialog).GetField("fileNameComboBox", hidden).GetValue(chooser), ComboBox).Text = file
                GetType(FileDialog).GetMethod("OnClickOpenSaveButton", hidden).Invoke(chooser, {chooser, EventArgs.Empty})
            End Sub))
    End Sub

    ' Posted from another thread, so it also runs inside the modal loops that an action opens.
    Private Sub Tick()
        _queued = 0
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible OrElse f.IsDisposed Then Continue For
            If f.GetType.Name = "MessageBoxForm" Then
                If f.DialogResult <> DialogResult.None Then Continue For
                Messages.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue, DialogResult.OK)
                Continue For
            End If
            Dim p = Pending.FirstOrDefault(Function(x) x.Key.IsInstanceOfType(f))
            If p.Value Is Nothing Then Continue For
            Pending.Remove(p)
            Try
                p.Value.Invoke(f)
            Catch ex As Exception
                _failure = ex
                f.Close()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Lets the windows handle what is waiting for them.
    ''' </summary>
    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
            Thread.Sleep(20)
        Next
    End Sub

    ''' <summary>
    ''' Opens the main screen as the start does, with settings given as Name=Value.
    ''' </summary>
    Public Function Open(ParamArray settings() As String) As frmApproveToPerson
        Dim f As frmApproveToPerson = Global.ApproveForm.My.MyApplication.CreateMainForm(settings.Concat({"sqlcon=" & Sys.sqlcon}))
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>
    ''' Clicks the toolbar button with this Tag.
    ''' </summary>
    Public Sub Toolbar(f As frmApproveToPerson, tag As String)
        Dim b As ToolBarButton = f.tlbMenubar.Buttons.Cast(Of ToolBarButton).First(Function(x) CStr(x.Tag) = tag)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(f.tlbMenubar, {New ToolBarButtonClickEventArgs(b)})
        Pump()
    End Sub

    ''' <summary>
    ''' Presses and releases the mouse in a grid's cell, as a user would.
    ''' </summary>
    Public Sub Click(grid As DataGridView, column As Integer, row As Integer)
        Dim cell As Drawing.Rectangle = grid.GetCellDisplayRectangle(column, row, False)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0)
        For Each name As String In {"OnMouseDown", "OnMouseUp"}
            GetType(DataGridView).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {args})
        Next
        Pump()
    End Sub

    ''' <summary>
    ''' Types into a field as a user would: it gets the focus, and leaving it hands the value on.
    ''' </summary>
    Public Sub Type(c As Control, text As String)
        c.FindForm.ActiveControl = c
        c.Text = text
    End Sub

    Public Function Scalar(sql As String) As Object
        Using c As New connExecute
            Return c.ExecuteScalar(sql)
        End Using
    End Function
End Module
