Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Test helper: runs the program's forms on one UI thread with its own message loop, in a scratch
''' working folder (the program's data store "C:\LifeTest Data Store" lands below it), and answers
''' the message boxes and dialogs that would wait for a person.
''' </summary>
Public NotInheritable Class Ui
    Private Shared UiContext As SynchronizationContext
    Private Shared ReadOnly Answered As New List(Of String)
    ''' <summary>A test's own answer for a dialog: the action that answers the form, or Nothing.</summary>
    Public Shared Answer As Func(Of Form, Action)
    Private Shared ReadOnly Handled As New HashSet(Of Form)
    ''' <summary>The button that message boxes are answered with when a test sets no Answer.</summary>
    Public Shared MessageBoxButton As String = "OK"

    Private Shared Sub Start()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "LifeTestTests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Directory.SetCurrentDirectory(folder)
        ' The Notepad and Explorer stand-in goes into the working folder, as the README's start puts it into work/.
        Dim standIn As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "notepad.exe")
        File.Copy(standIn, Path.Combine(folder, "notepad.exe"))
        File.Copy(standIn, Path.Combine(folder, "explorer.exe"))
        Dim ready As New ManualResetEvent(False)
        Dim context As SynchronizationContext = Nothing
        Dim t As New Thread(Sub()
                                context = New WindowsFormsSynchronizationContext()
                                SynchronizationContext.SetSynchronizationContext(context)
                                Dim answerer As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler answerer.Tick, AddressOf AnswerDialogs
                                answerer.Start()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
        UiContext = context
    End Sub

    ''' <summary>Runs the action on the UI thread and rethrows what it throws.</summary>
    Public Shared Sub Run(ByVal action As Action)
        If UiContext Is Nothing Then Start()
        Dim failure As ExceptionDispatchInfo = Nothing
        UiContext.Send(Sub()
                           Try
                               action()
                               ' Lets the repaints that the action leaves finish before the next one.
                               Application.DoEvents()
                           Catch ex As Exception
                               failure = ExceptionDispatchInfo.Capture(ex)
                           End Try
                       End Sub, Nothing)
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>The texts of the message boxes answered since the last call.</summary>
    Public Shared Function TakeMessages() As List(Of String)
        SyncLock Answered
            Dim texts As New List(Of String)(Answered)
            Answered.Clear()
            Return texts
        End SyncLock
    End Function

    ' The answer is posted, not run here, so that a dialog which it opens in turn does not hold
    ' up this timer.
    Private Shared Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        Handled.RemoveWhere(Function(x) x.IsDisposed OrElse Not x.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse Handled.Contains(f) Then Continue For
            Dim act As Action = If(Answer Is Nothing, Nothing, Answer(f))
            If act Is Nothing AndAlso f.GetType().Name = "MessageBoxForm" Then
                Dim text As String = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                SyncLock Answered
                    Answered.Add(text)
                End SyncLock
                Dim buttons = f.Controls.OfType(Of Button)().ToList()
                Dim choice = buttons.FirstOrDefault(Function(b) b.Text = MessageBoxButton)
                If choice Is Nothing Then choice = buttons.First()
                act = AddressOf choice.PerformClick
            End If
            If act Is Nothing Then Continue For
            Handled.Add(f)
            f.BeginInvoke(act)
        Next
    End Sub
End Class

''' <summary>
''' Starts the program once for all tests the way its start command does, on a fresh data store:
''' the EULA is accepted and General Setup gets a recording length and is saved; the licence
''' notice is answered like every other message box, so the program runs in demo/view mode.
''' The program's default form instances belong to the thread that made them, so tests reach
''' its forms inside Ui.Run only.
''' </summary>
Friend NotInheritable Class Program
    Public Shared StartMessages As List(Of String)
    Public Shared StartTitle As String
    Private Shared Window As PTMainForm

    Public Shared Function Main() As PTMainForm
        If Window Is Nothing Then
            Ui.Answer = AddressOf AnswerFirstStart
            Ui.Run(Sub()
                       Window = Global.LifeTest.My.MyProject.Forms.PTMainForm
                       Window.Show()
                       StartTitle = Window.Text
                   End Sub)
            Ui.Answer = Nothing
            StartMessages = Ui.TakeMessages()
        End If
        Return Window
    End Function

    Private Shared Function AnswerFirstStart(ByVal f As Form) As Action
        If TypeOf f Is frmEula Then Return AddressOf CType(f, frmEula).btnAccept.PerformClick
        If TypeOf f Is frmPTSetup Then
            Dim setup = CType(f, frmPTSetup)
            Return Sub()
                       setup.ComboBox1.SelectedIndex = 3
                       setup.btnSave.PerformClick()
                       setup.Close()
                   End Sub
        End If
        Return Nothing
    End Function
End Class
