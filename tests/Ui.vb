Imports System.Threading
Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one shared STA message-loop thread, so WinForms code can be driven from tests
''' that otherwise run off that thread.
''' </summary>
Friend Module Ui

    ''' <summary>
    ''' Hidden form whose handle lets BeginInvoke marshal work onto the UI thread; it stays Nothing
    ''' until the first Run.
    ''' </summary>
    Private _invoker As Form
    ''' <summary>
    ''' Errors from the action, from Application.ThreadException, or a timeout; cleared at each Run
    ''' and only the first is rethrown.
    ''' </summary>
    Private ReadOnly _uiFailures As New List(Of Exception)

    Public Sub Run(ByVal action As Action)
        If _invoker Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim thread As New Thread(Sub()
                                         AddHandler Application.ThreadException, Sub(sender, e) _uiFailures.Add(e.Exception)
                                         _invoker = New Form()
                                         ' Reading Handle creates the window on this STA thread
                                         ' before ready is set, so BeginInvoke is usable once Run
                                         ' stops waiting.
                                         Dim handle As IntPtr = _invoker.Handle
                                         ready.Set()
                                         ' A message loop with no main form runs for the life of
                                         ' the process; IsBackground keeps it from holding the
                                         ' process open.
                                         Application.Run()
                                     End Sub)
            thread.SetApartmentState(ApartmentState.STA)
            thread.IsBackground = True
            thread.Start()
            ready.WaitOne()
        End If
        _uiFailures.Clear()
        Dim done As New ManualResetEvent(False)
        ' BeginInvoke returns at once, so the caller blocks on done instead.
        _invoker.BeginInvoke(New MethodInvoker(Sub()
                                                   Try
                                                       action()
                                                   Catch ex As Exception
                                                       _uiFailures.Add(ex)
                                                   Finally
                                                       ' Dispose all other forms, working over a ToList
                                                       ' snapshot because disposing changes OpenForms, so
                                                       ' windows never carry over to the next test.
                                                       For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                           If form IsNot _invoker Then form.Dispose()
                                                       Next
                                                       done.Set()
                                                   End Try
                                               End Sub))
        ' After 60 seconds, close modal forms so a stuck ShowDialog returns, wait up to 10 more
        ' seconds, then record a timeout.
        If Not done.WaitOne(60000) Then
            _invoker.BeginInvoke(New MethodInvoker(Sub()
                                                       For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                           If form IsNot _invoker AndAlso form.Modal Then form.Close()
                                                       Next
                                                   End Sub))
            done.WaitOne(10000)
            _uiFailures.Add(New TimeoutException("A window was left open with nobody to answer it."))
        End If
        ' Capture keeps the exception's original stack trace.
        If _uiFailures.Count > 0 Then ExceptionDispatchInfo.Capture(_uiFailures(0)).Throw()
    End Sub

    ''' <summary>
    ''' Five DoEvents passes with 10 ms sleeps, about 50 ms; it serves only the calling thread's
    ''' queue, so call it inside Run's action.
    ''' </summary>
    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' Call on the UI thread before ShowDialog, since this timer ticks there; every 100 ms it looks
    ''' for a visible form with this exact caption and clicks once, after act.
    ''' </summary>
    Public Sub Answer(ByVal caption As String, ByVal button As String, Optional ByVal act As Action(Of Form) = Nothing)
        Dim timer As New System.Windows.Forms.Timer()
        timer.Interval = 100
        AddHandler timer.Tick, Sub()
                                   For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not form.Visible OrElse form.Text <> caption Then Continue For
                                       Dim target As Button = FindButton(form, button)
                                       If target Is Nothing Then Continue For
                                       timer.Stop()
                                       If act IsNot Nothing Then act(form)
                                       target.PerformClick()
                                       Exit For
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Private Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        For Each child As Control In parent.Controls
            ' Depth-first; removing "&" lets "&OK" match "OK".
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then Return DirectCast(child, Button)
            Dim found As Button = FindButton(child, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

End Module
