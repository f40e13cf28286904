' Stand-in for the Composite UI Application Block: builds objects for a WorkItem, the way ObjectBuilder does.
Imports System.Runtime.ExceptionServices
Imports Microsoft.Practices.ObjectBuilder

Namespace Microsoft.Practices.CompositeUI

    Friend NotInheritable Class Builder

        Friend Shared Function CreateInstance(itemType As Type, workItem As WorkItem) As Object
            Dim ctors As ConstructorInfo() = itemType.GetConstructors()
            Dim ctor As ConstructorInfo = If(ctors.FirstOrDefault(Function(c) c.IsDefined(GetType(InjectionConstructorAttribute), True)), ctors.Single())
            Dim args As Object() = ctor.GetParameters().Select(Function(p) Resolve(p, p.ParameterType, workItem)).ToArray()
            Try
                Return ctor.Invoke(args)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Throw
            End Try
        End Function

        Friend Shared Sub InjectProperties(item As Object, workItem As WorkItem)
            For Each prop As PropertyInfo In item.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If prop.GetSetMethod() Is Nothing Then Continue For
                If Not prop.IsDefined(GetType(ServiceDependencyAttribute), True) AndAlso
                   Not prop.IsDefined(GetType(CreateNewAttribute), True) Then Continue For
                Dim value As Object = Resolve(prop, prop.PropertyType, workItem)
                Try
                    prop.SetValue(item, value, Nothing)
                Catch ex As TargetInvocationException
                    ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                End Try
            Next
        End Sub

        Private Shared Function Resolve(member As ICustomAttributeProvider, valueType As Type, workItem As WorkItem) As Object
            If member.IsDefined(GetType(ServiceDependencyAttribute), True) Then
                If GetType(WorkItem).IsAssignableFrom(valueType) Then Return workItem
                Return workItem.Services.Get(valueType, True)
            End If
            If member.IsDefined(GetType(CreateNewAttribute), True) Then
                Return workItem.Items.AddNewOfType(valueType, Nothing)
            End If
            Return Nothing
        End Function

    End Class

End Namespace
