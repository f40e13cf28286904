Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace [Interface].BusinessEntities

    Public Class cClinicsDatasetEntity

        Public Property cClinicList As New ClientList(Of cClinic)

        ''' <summary>
        ''' Stops at the first clinic or family clinic flagged as new or changed. A clinic's own
        ''' flags are checked before its family rows, and an empty clinic list gives False.
        ''' </summary>
        Public Function CheckIfSaveNeeded() As Boolean
            For Each clinic As cClinic In cClinicList
                If clinic.isNew OrElse clinic.isChanged Then Return True
                For Each familyClinic As cFamilyClinic In clinic.cFamilyClinicList
                    If familyClinic.isNew OrElse familyClinic.isChanged Then Return True
                Next
            Next
            Return False
        End Function

    End Class

End Namespace
