Imports System.Reflection
Imports System.Threading

''' <summary>
''' The program's forms live on one thread with a message loop, as in the program itself; tests
''' run their steps there and answer its dialogs when they open.
''' </summary>
Public NotInheritable Class Ui

    Private Shared ReadOnly host As Control = StartHost()

    Private Shared Function StartHost() As Control
        Dim made As Control = Nothing
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                made = New Control()
                                made.CreateControl()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.WaitOne()
        Return made
    End Function

    ''' <summary>The dialog answers still waiting; a step's end drops them.</summary>
    Private Shared ReadOnly waiting As New List(Of System.Windows.Forms.Timer)

    ''' <summary>
    ''' Runs a step on the program's thread and returns what it returns. A step still running after
    ''' a minute has its dialogs closed and fails.
    ''' </summary>
    Public Shared Function Run(Of T)(ByVal action As Func(Of T)) As T
        Dim result As T
        Dim err As Exception = Nothing
        Dim running As IAsyncResult = host.BeginInvoke(New MethodInvoker(Sub()
                                                                          Try
                                                                              result = action()
                                                                          Catch ex As Exception
                                                                              err = ex
                                                                          Finally
                                                                              For Each timer As System.Windows.Forms.Timer In waiting
                                                                                  timer.Stop()
                                                                              Next
                                                                              waiting.Clear()
                                                                          End Try
                                                                      End Sub))
        If Not running.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(60)) Then
            host.BeginInvoke(New MethodInvoker(Sub()
                                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                                       f.Close()
                                                   Next
                                               End Sub))
            running.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(10))
            Throw New TimeoutException("the step did not end; its open dialogs were closed")
        End If
        If err IsNot Nothing Then System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
        Return result
    End Function

    Public Shared Sub Run(ByVal action As Action)
        Run(Function()
                action()
                Return True
            End Function)
    End Sub

    ''' <summary>
    ''' Answers the next form of type T (and title, where given) that opens (not one already shown), on the program's thread, with answer. Call
    ''' from inside a step, before the step opens the form.
    ''' </summary>
    Public Shared Sub OnOpen(Of T As Form)(ByVal answer As Action(Of T), Optional ByVal title As String = Nothing)
        Dim shown As List(Of Form) = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList()
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        waiting.Add(timer)
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is T AndAlso f.Visible AndAlso Not shown.Contains(f) AndAlso (title Is Nothing OrElse f.Text = title) Then
                                           timer.Stop()
                                           timer.Dispose()
                                           answer(DirectCast(f, T))
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Answers the program's next file dialog with path (Nothing: cancels it), as a user types the
    ''' name and presses the open or save button of Mono's own file dialog. The timer returned
    ''' stays enabled until the dialog has opened.
    ''' </summary>
    Public Shared Function OnFile(ByVal dialog As FileDialog, ByVal path As String) As System.Windows.Forms.Timer
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        waiting.Add(timer)
        AddHandler timer.Tick, Sub()
                                   Dim form As Form = DirectCast(GetType(FileDialog).GetField("form", flags).GetValue(dialog), Form)
                                   If form IsNot Nothing AndAlso form.Visible Then
                                       timer.Stop()
                                       Dim button As String = If(path Is Nothing, "cancelButton", "openSaveButton")
                                       If path IsNot Nothing Then DirectCast(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = path
                                       DirectCast(GetType(FileDialog).GetField(button, flags).GetValue(dialog), Button).PerformClick()
                                   End If
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>Runs action on the program's thread once, after ms milliseconds.</summary>
    Public Shared Sub After(ByVal ms As Integer, ByVal action As Action)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = ms}
        waiting.Add(timer)
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   action()
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Pumps the program's messages until done is true or the time runs out.</summary>
    Public Shared Function WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not done()
            If DateTime.Now > limit Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return True
    End Function

    ''' <summary>Calls a private member of the program's code.</summary>
    Public Shared Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim type As Type = If(TypeOf target Is Type, DirectCast(target, Type), target.GetType())
        Return type.GetMethod(name, flags).Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    ''' <summary>Reads or writes a private field of the program's code.</summary>
    Public Shared Function Field(ByVal target As Object, ByVal name As String) As FieldInfo
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
    End Function
End Class
