' Stand-in for the Composite UI Application Block: builds objects for a WorkItem, the way ObjectBuilder does.
Imports System.Runtime.ExceptionServices
Imports Microsoft.Practices.ObjectBuilder

Namespace Microsoft.Practices.CompositeUI

    Friend NotInheritable Class Builder

        ' Calls the chosen constructor with its parameters resolved from the WorkItem.
        Friend Shared Function CreateInstance(itemType As Type, workItem As WorkItem) As Object
            Dim ctor As ConstructorInfo = ChooseConstructor(itemType)
            Dim parameters As ParameterInfo() = ctor.GetParameters()
            Dim args(parameters.Length - 1) As Object
            For i As Integer = 0 To parameters.Length - 1
                args(i) = Resolve(parameters(i), parameters(i).ParameterType, workItem)
            Next
            Try
                Return ctor.Invoke(args)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Throw
            End Try
        End Function

        ' Sets the public settable properties marked ServiceDependency or CreateNew.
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

        Private Shared Function ChooseConstructor(itemType As Type) As ConstructorInfo
            Dim ctors As ConstructorInfo() = itemType.GetConstructors()
            For Each ctor As ConstructorInfo In ctors
                If ctor.IsDefined(GetType(InjectionConstructorAttribute), True) Then Return ctor
            Next
            If ctors.Length = 1 Then Return ctors(0)
            Return itemType.GetConstructor(Type.EmptyTypes)
        End Function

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
