' Stand-in for the Composite UI Application Block: the event broker shared by one WorkItem tree.
Imports System.ComponentModel
Imports System.Runtime.ExceptionServices

Namespace Microsoft.Practices.CompositeUI.EventBroker

    Friend Class Broker

        Private ReadOnly _topics As New Dictionary(Of String, Topic)
        Private ReadOnly _registrations As New List(Of Registration)

        Friend Sub Wire(item As Object)
            If item Is Nothing OrElse Find(item) IsNot Nothing Then Return
            Dim registration As New Registration(item)
            Dim fireMethod As MethodInfo = GetType(Topic).GetMethod("Fire")
            For Each ev As EventInfo In item.GetType().GetEvents(BindingFlags.Public Or BindingFlags.Instance)
                For Each attr As EventPublicationAttribute In ev.GetCustomAttributes(GetType(EventPublicationAttribute), True)
                    Dim handler As [Delegate] = [Delegate].CreateDelegate(ev.EventHandlerType, GetTopic(attr.Topic), fireMethod)
                    ev.AddEventHandler(item, handler)
                    registration.Publications.Add(New KeyValuePair(Of EventInfo, [Delegate])(ev, handler))
                Next
            Next
            For Each method As MethodInfo In item.GetType().GetMethods(BindingFlags.Public Or BindingFlags.Instance)
                For Each attr As EventSubscriptionAttribute In method.GetCustomAttributes(GetType(EventSubscriptionAttribute), True)
                    Dim subscriber As New Subscriber(item, method, GetTopic(attr.Topic))
                    subscriber.Topic.Subscribers.Add(subscriber)
                    registration.Subscribers.Add(subscriber)
                Next
            Next
            Dim component As Component = TryCast(item, Component)
            If component IsNot Nothing Then
                registration.DisposedHandler = Sub(sender As Object, e As System.EventArgs) Unwire(item)
                AddHandler component.Disposed, registration.DisposedHandler
            End If
            _registrations.Add(registration)
        End Sub

        Friend Sub Unwire(item As Object)
            Dim registration As Registration = Find(item)
            If registration Is Nothing Then Return
            _registrations.Remove(registration)
            For Each publication As KeyValuePair(Of EventInfo, [Delegate]) In registration.Publications
                publication.Key.RemoveEventHandler(item, publication.Value)
            Next
            For Each subscriber As Subscriber In registration.Subscribers
                subscriber.Active = False
                subscriber.Topic.Subscribers.Remove(subscriber)
            Next
            If registration.DisposedHandler IsNot Nothing Then
                RemoveHandler DirectCast(item, Component).Disposed, registration.DisposedHandler
            End If
        End Sub

        Private Function Find(item As Object) As Registration
            Return _registrations.FirstOrDefault(Function(r) r.Item Is item)
        End Function

        Private Function GetTopic(name As String) As Topic
            Dim topic As Topic = Nothing
            If Not _topics.TryGetValue(name, topic) Then
                topic = New Topic()
                _topics.Add(name, topic)
            End If
            Return topic
        End Function

    End Class

    Friend Class Topic

        Friend ReadOnly Subscribers As New List(Of Subscriber)

        Public Sub Fire(sender As Object, e As System.EventArgs)
            ' A subscriber that throws stops this loop, so later subscribers are not called. CAB's
            ' topic calls every subscriber and then throws one EventTopicException that gathers
            ' their exceptions.
            For Each subscriber As Subscriber In Subscribers.ToArray()
                ' Each subscriber runs at once on the thread that fired the topic, because the
                ' Thread option of EventSubscriptionAttribute is never read. CAB moves
                ' UserInterface subscribers to the UI thread and Background ones to the thread
                ' pool.
                If subscriber.Active Then subscriber.Invoke(sender, e)
            Next
        End Sub

    End Class

    Friend Class Subscriber

        Friend ReadOnly Target As Object
        Friend ReadOnly Method As MethodInfo
        Friend ReadOnly Topic As Topic
        Friend Active As Boolean = True

        Friend Sub New(target As Object, method As MethodInfo, topic As Topic)
            Me.Target = target
            Me.Method = method
            Me.Topic = topic
        End Sub

        Friend Sub Invoke(sender As Object, e As System.EventArgs)
            Try
                Method.Invoke(Target, New Object() {sender, e})
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            End Try
        End Sub

    End Class

    Friend Class Registration

        Friend ReadOnly Item As Object
        Friend ReadOnly Publications As New List(Of KeyValuePair(Of EventInfo, [Delegate]))
        Friend ReadOnly Subscribers As New List(Of Subscriber)
        Friend DisposedHandler As EventHandler

        Friend Sub New(item As Object)
            Me.Item = item
        End Sub

    End Class

End Namespace
