Imports System.Threading
Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' steps on one UI thread with its own message loop, as the shell's thread would,
''' and answers message boxes and popups through their buttons.
''' </summary>
Friend Module Ui

    Private _invoker As Form

    Public Sub Run(ByVal action As Action)
        If _invoker Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim thread As New Thread(Sub()
                                         _invoker = New Form()
                                         Dim handle As IntPtr = _invoker.Handle
                                         ready.Set()
                                         Application.Run()
                                     End Sub)
            thread.SetApartmentState(ApartmentState.STA)
            thread.IsBackground = True
            thread.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        _invoker.Invoke(New MethodInvoker(Sub()
                                              Try
                                                  action()
                                              Catch ex As Exception
                                                  failure = ex
                                              End Try
                                          End Sub))
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' Once a modal window whose text or message holds <paramref name="caption"/> opens, runs
    ''' <paramref name="act"/> on it (if any) and presses its button <paramref name="button"/>.
    ''' The text of the window's labels is collected into <paramref name="seen"/>.
    ''' </summary>
    Public Sub Answer(ByVal caption As String, ByVal button As String, Optional ByVal act As Action(Of Form) = Nothing, Optional ByVal seen As List(Of String) = Nothing)
        Dim timer As New System.Windows.Forms.Timer()
        timer.Interval = 100
        AddHandler timer.Tick, Sub()
                                   For Each form As Form In Application.OpenForms
                                       If Not form.Visible OrElse Not (form.Text & AllText(form)).Contains(caption) Then Continue For
                                       Dim target As Button = FindButton(form, button)
                                       If target Is Nothing Then Continue For
                                       timer.Stop()
                                       If seen IsNot Nothing Then seen.Add(AllText(form))
                                       If act IsNot Nothing Then act(form)
                                       target.PerformClick()
                                       Exit For
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Private Function AllText(ByVal parent As Control) As String
        Dim text As String = ""
        For Each child As Control In parent.Controls
            text &= child.Text & " " & AllText(child)
        Next
        Return text
    End Function

    Private Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then Return DirectCast(child, Button)
            Dim found As Button = FindButton(child, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

End Module
