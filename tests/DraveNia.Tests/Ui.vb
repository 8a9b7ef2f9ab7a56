Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on one STA thread as the program runs: TELLAVEL_Main shown first (its Load sets FTP
''' and Couleurs), every form reached through the default instances of that thread. A timer answers
''' the modal dialogs: file dialogs take the queued paths (cancel when none is left), message boxes
''' are recorded and answered with their first button, other modal forms go to OnModal.
''' </summary>
Friend Class Ui
    Public Main As TELLAVEL_Main
    Public ReadOnly Files As New Queue(Of String)
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Errors As New List(Of Exception)
    Public OnModal As Func(Of Form, Boolean)
    Public Dir As String

    ReadOnly Property Forms As Global.DraveNia.My.MyProject.MyForms
        Get
            Return Global.DraveNia.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Clicks a menu item with the files its dialogs will ask for, and waits until they are taken.</summary>
    Sub Open(item As ToolStripMenuItem, ParamArray files As String())
        For Each f In files
            Me.Files.Enqueue(f)
        Next
        item.PerformClick()
        WaitFor(Function() Me.Files.Count = 0)
        Pump(100)
    End Sub

    ''' <summary>Clicks a button or menu item with the files its dialogs will ask for.</summary>
    Sub Click(b As Object, ParamArray files As String())
        For Each f In files
            Me.Files.Enqueue(f)
        Next
        b.PerformClick()
        Pump(50)
    End Sub

    Shared Sub Run(body As Action(Of Ui))
        Dim failure As Exception = Nothing
        Dim t As New Thread(
            Sub()
                Dim u As New Ui
                Dim tick As New System.Windows.Forms.Timer With {.Interval = 50}
                Dim onError As ThreadExceptionEventHandler = Sub(s, e) u.Errors.Add(e.Exception)
                Try
                    u.Dir = Path.Combine(Path.GetTempPath(), "dravenia-" & Guid.NewGuid().ToString("N"))
                    Directory.CreateDirectory(u.Dir)
                    Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
                    AddHandler Application.ThreadException, onError
                    u.Main = Global.DraveNia.My.MyProject.Forms.TELLAVEL_Main
                    u.Main.Show()
                    u.Pump(100)
                    AddHandler tick.Tick, Sub() u.Answer()
                    tick.Start()
                    body(u)
                    If u.Errors.Count > 0 Then Throw New Exception("Error in an event handler", u.Errors(0))
                Catch ex As Exception
                    failure = ex
                Finally
                    tick.Stop()
                    RemoveHandler Application.ThreadException, onError
                    Try
                        u.Main.Dispose()
                    Catch ex As Exception
                        Console.WriteLine("Closing: " & ex.Message)
                    End Try
                End Try
            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Lets the message loop run for the given time.</summary>
    Sub Pump(ms As Integer)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>Pumps messages until the condition holds (or fails after 20 s).</summary>
    Sub WaitFor(cond As Func(Of Boolean))
        Dim until = DateTime.Now.AddSeconds(20)
        Do Until cond()
            If DateTime.Now > until Then Throw New TimeoutException("Condition not reached")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Writes a test file in this test's folder and returns its path.</summary>
    Function Write(name As String, ParamArray lines As String()) As String
        Dim p = Path.Combine(Dir, name)
        File.WriteAllText(p, String.Join(vbLf, lines) & vbLf)
        Return p
    End Function

    ''' <summary>Chooses the named accessions in the open Choix_Individus (or _Cs) window and validates.</summary>
    Sub Choose(ParamArray names As String())
        Dim c = Main.MdiChildren.First(Function(f) f.Visible AndAlso (TypeOf f Is Choix_Individus OrElse TypeOf f Is Choix_Individus_Cs))
        Dim member = Function(n As String) c.GetType().GetProperty(n, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(c)
        CType(member("UnSelect_All"), Button).PerformClick()
        For Each it As ListViewItem In CType(member("List_U"), ListView).Items
            it.Selected = names.Contains(it.Text)
        Next
        CType(member("Select_Select"), Button).PerformClick()
        CType(member("Valider"), Button).PerformClick()
        Pump(50)
    End Sub

    ''' <summary>Presses a mouse button on a control, for the handlers bound to MouseDown.</summary>
    Shared Sub Mouse(c As Control, button As MouseButtons)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(button, 1, 0, 0, 0)})
    End Sub

    Private Shared Function Field(o As Object, t As Type, name As String) As Object
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    Private Busy As Boolean

    Private Sub Answer()
        If Busy Then Return
        Busy = True
        Try
            For Each dlg As FileDialog In {Main.ComDial1Open, Main.ComDial1Save}
                Dim f = TryCast(Field(dlg, GetType(CommonDialog), "form"), Form)
                If f IsNot Nothing AndAlso f.Visible Then
                    If Files.Count > 0 Then
                        CType(Field(dlg, GetType(FileDialog), "fileNameComboBox"), Control).Text = Files.Dequeue()
                        CType(Field(dlg, GetType(FileDialog), "openSaveButton"), Button).PerformClick()
                    Else
                        CType(Field(dlg, GetType(FileDialog), "cancelButton"), Button).PerformClick()
                    End If
                    Return
                End If
            Next
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If Not f.Visible Then Continue For
                If f.GetType().Name = "MessageBoxForm" Then
                    Messages.Add(CStr(Field(f, f.GetType(), "msgbox_text")))
                    CType(CType(Field(f, f.GetType(), "buttons"), Button())(0), Button).PerformClick()
                    Return
                End If
                If f.Modal AndAlso OnModal IsNot Nothing AndAlso OnModal(f) Then Return
            Next
        Finally
            Busy = False
        End Try
    End Sub
End Class
