' Test helpers. Every window of the tests lives on one thread, as a program's windows do (the
' recorder's mutex belongs to the thread that takes it), and the message boxes and file dialogs
' that the programs open are answered there the way a user would: by clicking a button, or by
' typing a file name and clicking Open or Save.
Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly answers As New Queue(Of String)
    Private looker As Windows.Forms.Timer

    Sub New()
        Dim thread As New Thread(Sub()
                                     For Each action In work.GetConsumingEnumerable()
                                         action()
                                     Next
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
    End Sub

    ''' <summary>Runs a test on the windows' thread and fails as it fails.</summary>
    Public Sub Run(test As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim
            work.Add(Sub()
                         Try
                             answers.Clear()
                             If looker Is Nothing Then
                                 looker = New Windows.Forms.Timer With {.Interval = 100}
                                 AddHandler looker.Tick, AddressOf AnswerDialog
                                 looker.Start()
                             End If
                             test()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex))
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Lets the window work until the condition holds.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            If DateTime.Now > deadline Then Throw New TimeoutException("the window did not get there")
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Answers the next dialogs in order: a button's text, or a file name (holding a /).</summary>
    Public Sub Answer(ParamArray replies As String())
        For Each reply In replies
            answers.Enqueue(reply)
        Next
    End Sub

    Public ReadOnly Property Unanswered As Integer
        Get
            Return answers.Count
        End Get
    End Property

    Private Sub AnswerDialog(sender As Object, e As EventArgs)
        If answers.Count = 0 Then Return
        For Each dialog In Application.OpenForms.Cast(Of Form)().ToList()
            If Not dialog.Visible OrElse Not dialog.Modal Then Continue For
            Dim reply = answers.Peek()
            Dim buttons = dialog.Controls.OfType(Of Button)()
            Dim name = dialog.Controls.OfType(Of ComboBox)().FirstOrDefault(Function(box) box.GetType() Is GetType(ComboBox) AndAlso box.DropDownStyle = ComboBoxStyle.DropDown)
            If reply.Contains("/") Then
                If name Is Nothing Then Return
                name.Text = reply
                reply = If(buttons.Any(Function(button) button.Text = "Open"), "Open", "Save")
            End If
            Dim click = buttons.FirstOrDefault(Function(button) button.Text = reply)
            If click Is Nothing Then Return
            answers.Dequeue()
            click.PerformClick()
            Return
        Next
    End Sub

    ''' <summary>A new empty folder.</summary>
    Public Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "zenterel-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Raises the window's FormClosing as closing it would, without FormClosed (which ends the process).</summary>
    Public Function Closing(form As Form) As Boolean
        Dim args As New FormClosingEventArgs(CloseReason.UserClosing, False)
        GetType(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {args})
        Return Not args.Cancel
    End Function
End Module
