' Stand-in for the program's back end: the in-memory store its services share.

Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports TALMEBEX.LAClinicCountiesController.Services
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities

Namespace TALMEBEX.BackEnd

    Public NotInheritable Class BackEndStore

        Public Shared Property CurrentStfpID As Guid
        Public Shared Property Staff As List(Of StaffMember)
        Public Shared Property LocalAgencies As List(Of LocalAgency)
        Public Shared Property Clinics As List(Of Clinic)
        Public Shared Property FamilyClinics As List(Of FamilyClinic)
        Public Shared Property ZipCodes As List(Of ZipCodeEntry)
        Public Shared Property Codes As List(Of CodeEntry)
        Public Shared Property ErrorMessages As Dictionary(Of Integer, String)
        Public Shared Property SystemParameters As Dictionary(Of String, String)

        Private Shared ReadOnly _serializer As XmlSerializer = CreateSerializer()

        Shared Sub New()
            Reload()
        End Sub

        ' Every simple property of the row types is read from an attribute.
        Private Shared Function CreateSerializer() As XmlSerializer
            Dim attributeOverrides As New XmlAttributeOverrides()
            For Each rowType As Type In GetType(BackEndStore).Assembly.GetTypes()
                For Each member In rowType.GetProperties().Where(Function(p) Not p.PropertyType.IsGenericType)
                    attributeOverrides.Add(rowType, member.Name, New XmlAttributes() With {.XmlAttribute = New XmlAttributeAttribute()})
                Next
            Next
            Return New XmlSerializer(GetType(BackEndData), attributeOverrides)
        End Function

        Public Shared Sub Reload()
            Dim data As BackEndData
            Using reader As XmlReader = XmlReader.Create(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BackEndData.xml"))
                data = DirectCast(_serializer.Deserialize(reader), BackEndData)
            End Using
            CurrentStfpID = data.CurrentStfpID
            Staff = data.Staff
            LocalAgencies = data.LocalAgencies
            Clinics = data.Clinics.ConvertAll(Function(clinic) clinic.Copy())
            FamilyClinics = data.FamilyClinics.ConvertAll(Function(family) family.Copy())
            ZipCodes = data.ZipCodes
            Codes = data.Codes
            ErrorMessages = data.ErrorMessages.ToDictionary(Function(message) CInt(message.Key), Function(message) message.Value)
            SystemParameters = data.SystemParameters.ToDictionary(Function(parameter) parameter.Key, Function(parameter) parameter.Value)
            LocalAgencyService.ClearCache()
        End Sub

    End Class

    Public Class BackEndData
        Public Property CurrentStfpID As Guid
        <XmlElement("StaffMember")> Public Property Staff As List(Of StaffMember)
        <XmlElement("LocalAgency")> Public Property LocalAgencies As List(Of LocalAgency)
        <XmlElement("Clinic")> Public Property Clinics As List(Of Clinic)
        <XmlElement("FamilyClinic")> Public Property FamilyClinics As List(Of FamilyClinic)
        <XmlElement("ZipCode")> Public Property ZipCodes As List(Of ZipCodeEntry)
        <XmlElement("Code")> Public Property Codes As List(Of CodeEntry)
        <XmlElement("ErrorMessage")> Public Property ErrorMessages As List(Of KeyValue)
        <XmlElement("SystemParameter")> Public Property SystemParameters As List(Of KeyValue)
    End Class

    Public Class StaffMember
        Public Property ID As Guid
        Public Property Name As String
        <XmlElement("EditableUnit")> Public Property EditableUnits As New List(Of String)()
    End Class

    Public Class LocalAgency
        Public Property ID As Guid
        Public Property FFLocalAgencyID As Short
        Public Property Name As String
        Public Property Status As String
    End Class

    Public Class ZipCodeEntry
        Public Property Code As String
        <XmlElement("City")> Public Property Cities As New List(Of String)()
        <XmlElement("County")> Public Property Counties As New List(Of String)()
        <XmlElement("State")> Public Property States As New List(Of cState)()
    End Class

    Public Class CodeEntry
        Public Property CodeType As Integer
        Public Property AssignedCd As String
        Public Property LongDc As String
        Public Property Active As Boolean = True
    End Class

    Public Class KeyValue
        Public Property Key As String
        Public Property Value As String
    End Class

End Namespace
