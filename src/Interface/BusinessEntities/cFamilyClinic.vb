Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' Plain data row made of auto-implemented properties, none of them routed through SetValue.
    ''' Cln_ID holds the ID of the owning clinic, which ClinicsDatasetTranslator uses to put the row
    ''' back under that clinic. EndDt and its two companions are nullable; the other dates are not.
    ''' </summary>
    Public Class cFamilyClinic
        Inherits EntityBase

        Public Property ID As Guid
        Public Property Cln_ID As Guid
        Public Property BFam_ID As Guid
        Public Property InsertStfpID As Guid
        Public Property InsertDt As Date
        Public Property LocalInsertDt As Date
        Public Property ModifyStfpID As Guid
        Public Property ModifyDt As Date
        Public Property ModifiedDate As String
        Public Property LocalModifiedDt As Date
        Public Property LocalModifiedDate As String
        Public Property ModifiedUserName As String
        Public Property EffectiveDt As Date
        Public Property EffectiveDtAsSaved As Date
        Public Property EffectiveDtDate As Date
        Public Property EndDt As Date?
        Public Property EndDtAsSaved As Date?
        Public Property EndDtDate As Date?

    End Class

End Namespace
