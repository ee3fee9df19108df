<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a job on a thread of its own, as the program's UI thread, and answers the windows it opens:
''' a message box is read (Mono keeps its text in msgbox_text) and closed; any other form, each time
''' it is shown, goes to the test's answer; what the answer throws is kept, and that form closed.
''' </summary>
Friend NotInheritable Class Ui
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Errors As New List(Of Exception)
    Private ReadOnly answer As Action(Of Form)
    Private ReadOnly answered As New HashSet(Of Form)

    Private Sub New(answer As Action(Of Form))
        Me.answer = answer
    End Sub

    Public Shared ReadOnly Property MainWindow As Form1
        Get
            Return Global.App.My.MyProject.Forms.Form1
        End Get
    End Property

    Public Shared ReadOnly Property Settings As Global.App.My.MySettings
        Get
            Return Global.App.My.MySettings.Default
        End Get
    End Property

    Public Shared Function Run(answer As Action(Of Form), job As Action) As Ui
        Dim ui As New Ui(answer)
        Dim failure As Exception = Nothing
        Dim thread As New Thread(
            Sub()
                Using timer As New System.Windows.Forms.Timer With {.Interval = 50}
                    AddHandler timer.Tick, AddressOf ui.Tick
                    timer.Start()
                    Try
                        job()
                    Catch ex As Exception
                        failure = ex
                    End Try
                End Using
                For Each form In Application.OpenForms.Cast(Of Form)().ToList()
                    form.Dispose()
                Next
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        If Not thread.Join(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the job still waits on a window")
        If failure IsNot Nothing Then Throw New Exception("the job failed", failure)
        Return ui
    End Function

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso answered.Add(f)).ToList()
            AddHandler form.VisibleChanged, Sub() If Not form.Visible Then answered.Remove(form)
            form.BeginInvoke(Sub() Respond(form))
        Next
    End Sub

    Private Sub Respond(form As Form)
        Dim text As FieldInfo = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If text Is Nothing Then
            Try
                answer?.Invoke(form)
            Catch ex As Exception
                Errors.Add(ex)
                form.Close()
            End Try
        Else
            Messages.Add(CStr(text.GetValue(form)))
            form.Close()
        End If
    End Sub
End Class
