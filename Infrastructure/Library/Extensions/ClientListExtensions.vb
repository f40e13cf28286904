Imports System.Runtime.CompilerServices
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace Library.Extensions

    Public Module ClientListExtensions

        ' Adds the items whose named properties equal the criteria values; "<>" is loose, so a Short matches an Integer.
        <Extension()>
        Public Sub FindIntheList(Of T)(ByVal list As ClientList(Of T), ByVal criteria As Hashtable, ByVal result As ClientList(Of T))
            For Each item As T In list
                Dim matches As Boolean = True
                For Each entry As DictionaryEntry In criteria
                    Dim value As Object = item.GetType().GetProperty(CStr(entry.Key)).GetValue(item, Nothing)
                    If value <> entry.Value Then
                        matches = False
                        Exit For
                    End If
                Next
                If matches Then result.Add(item)
            Next
        End Sub

    End Module

End Namespace
