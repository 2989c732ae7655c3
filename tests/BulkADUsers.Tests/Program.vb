

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's main form as the program does, against the stand-in domain controller,
''' and answers the dialogs it opens.
''' </summary>
Friend Module Program
    Friend Const Server As String = "localhost"
    Friend Const Admin As String = "Administrator@corp.example"
    Friend Const AdminPassword As String = "P@ssw0rd1"
    Friend Const Root As String = "DC=corp,DC=example"

    Private ReadOnly answers As New List(Of KeyValuePair(Of String, Action(Of Form)))
    Private ReadOnly answered As New List(Of Form)
    <ThreadStatic> Private watcher As Timer

    ''' <summary>
    ''' The next form whose type (or, for message boxes, caption) is named gets the action once it shows.
    ''' </summary>
    Friend Sub Answer(ByVal formName As String, ByVal action As Action(Of Form))
        answers.Add(New KeyValuePair(Of String, Action(Of Form))(formName, action))
        ' Timers tick on the thread that made them, and each test may run on another thread.
        If watcher Is Nothing Then
            watcher = New Timer With {.Interval = 100}
            AddHandler watcher.Tick, AddressOf watcher_Tick
            watcher.Start()
        End If
    End Sub

    Private Sub watcher_Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In New ArrayList(Application.OpenForms)
            If answered.Contains(f) OrElse Not f.Visible Then Continue For
            For Each a As KeyValuePair(Of String, Action(Of Form)) In answers
                If a.Key = f.GetType().Name OrElse a.Key = f.Text Then
                    answers.Remove(a)
                    answered.Add(f)
                    a.Value.Invoke(f)
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Clicks the named button of a form, found among all its controls, once the current message
    ''' is handled, so that a dialog the click opens can be answered in turn.
    ''' </summary>
    Friend Sub Click(ByVal f As Form, ByVal buttonName As String)
        Dim b As Button = CType(f.Controls.Find(buttonName, True)(0), Button)
        f.BeginInvoke(New MethodInvoker(AddressOf b.PerformClick))
    End Sub

    ''' <summary>Clicks the named button as soon as it is enabled.</summary>
    Friend Sub ClickWhenEnabled(ByVal f As Form, ByVal buttonName As String)
        Dim b As Button = CType(f.Controls.Find(buttonName, True)(0), Button)
        WhenDone(Function() b.Enabled, AddressOf b.PerformClick)
    End Sub

    ''' <summary>Runs the action once done gives True, polling as the dialogs' own messages run.</summary>
    Friend Sub WhenDone(ByVal done As Func(Of Boolean), ByVal action As Action)
        Dim poll As New Timer With {.Interval = 200}
        AddHandler poll.Tick, Sub()
                                  If Not done() Then Exit Sub
                                  poll.Stop()
                                  action()
                              End Sub
        poll.Start()
    End Sub

    ''' <summary>Drops the answers for a form that never showed, so that no later form takes them.</summary>
    Friend Sub Forget(ByVal formName As String)
        answers.RemoveAll(Function(a) a.Key = formName)
    End Sub

    ''' <summary>Answers the next dialog of that name by closing it and gives back what read takes from it.</summary>
    Friend Function CloseNext(ByVal formName As String, ByVal read As Func(Of Form, String)) As Func(Of String)
        Dim text As String = Nothing
        Answer(formName, Sub(d)
                             text = read(d)
                             d.Close()
                         End Sub)
        Return Function() text
    End Function

    ''' <summary>A control found by name among all of f's controls, late-bound.</summary>
    Friend Function Control(ByVal f As Control, ByVal name As String) As Object
        Return f.Controls.Find(name, True)(0)
    End Function

    Friend Sub SetCommandLine(ByVal args() As String)
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .SetValue(Global.BulkADUsers.My.MyProject.Application, New ReadOnlyCollection(Of String)(args), Nothing)
    End Sub

    ''' <summary>
    ''' Starts the main form with the given command line, behind the registration nag ("Register
    ''' Later"), and waits until its Load has run.
    ''' </summary>
    Friend Function Start(ByVal ParamArray args() As String) As frmBulkADUsers
        SetCommandLine(args)
        ' The nag counts down before "Register Later" can be pressed.
        Answer("frmRegister", Sub(f) ClickWhenEnabled(f, "bttnRegisterLater"))
        Dim frm As New frmBulkADUsers
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Starts the program connected to the domain controller as its administrator.</summary>
    Friend Function StartConnected() As frmBulkADUsers
        Return Start("-s", Server, "-u", Admin, "-p", AdminPassword, "-root", Root)
    End Function

    ''' <summary>Calls one of the form's private handlers or methods, as its menu or button would.</summary>
    Friend Function Run(ByVal frm As Object, ByVal method As String, ByVal ParamArray args() As Object) As Object
        Dim m As MethodInfo = frm.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public) _
            .First(Function(x) x.Name = method AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(frm, args)
    End Function

    Friend Function Field(ByVal obj As Object, ByVal name As String) As Object
        Return obj.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(obj)
    End Function

    ''' <summary>Pumps messages until the form's workers are idle and no answer is pending.</summary>
    Friend Sub WaitIdle(ByVal frm As frmBulkADUsers, Optional ByVal seconds As Integer = 60)
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop Until (Not frm.bwkAcquireUsers.IsBusy AndAlso Not frm.bwkUpdateUsers.IsBusy AndAlso answers.Count = 0) OrElse Now > until
        Application.DoEvents()
    End Sub

    ''' <summary>Ticks one more box in Properties To Load, saves it and waits for the grid to reload.</summary>
    Friend Sub LoadProperty(ByVal frm As frmBulkADUsers, ByVal checkBox As String)
        Answer("frmProperties", Sub(d)
                                    CType(Control(d, checkBox), CheckBox).Checked = True
                                    Click(d, "bttnSave")
                                End Sub)
        Run(frm, "PropertiesToLoadToolStripMenuItem_Click", Nothing, Nothing)
        WaitIdle(frm)
    End Sub

    Friend Function Users(ByVal frm As frmBulkADUsers) As DataTable
        Return CType(Field(frm, "dtUsers"), DataTable)
    End Function
End Module
