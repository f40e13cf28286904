' Stand-in for the program's back end (the other modules' services and the system-administration
' server), which cannot be had here: the rows its in-memory store keeps besides clinics and
' family-clinic rows.

Namespace TALMEBEX.BackEnd

    ''' <summary>
    ''' A staff member and, per unit (screen) name, whether they may edit it.
    ''' </summary>
    Public Class StaffMember
        Public Property ID As Guid
        Public Property Name As String
        Public Property UnitPermissions As New Dictionary(Of String, Boolean)()
    End Class

    ''' <summary>
    ''' A local agency. Status is "A" for active, "I" for inactive.
    ''' </summary>
    Public Class LocalAgency
        Public Property ID As Guid
        Public Property FFLocalAgencyID As Short
        Public Property Name As String
        Public Property Status As String
    End Class

    ''' <summary>
    ''' The cities, counties and states (abbreviation to name) of one ZIP code.
    ''' </summary>
    Public Class ZipCodeEntry
        Public Property Cities As New List(Of String)()
        Public Property Counties As New List(Of String)()
        Public Property States As New Dictionary(Of String, String)()
    End Class

    ''' <summary>
    ''' One code of a code list; CodeType names the list.
    ''' </summary>
    Public Class CodeEntry
        Public Property CodeType As Integer
        Public Property AssignedCd As String
        Public Property LongDc As String
        Public Property Active As Boolean
    End Class

End Namespace
