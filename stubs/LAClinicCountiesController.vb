' Stand-in for the local agency, clinic and county module: agencies and their clinics come from
' the data file. Not the real module.
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace TALMEBEX.LAClinicCountiesController.[Interface].BusinessEntities

    Public Class cLocalAgency
        Public Property ID As Guid
        Public Property LANumberinstring As String = String.Empty
        Public Property cClinicListList As New ClientList(Of cClinicList)
    End Class

    Public Class cClinicList
        Public Property ID As Guid
        Public Property Clinicnumberinstring As String = String.Empty
    End Class

End Namespace

Namespace TALMEBEX.LAClinicCountiesController.[Interface].Services

    Public Interface ILocalAgencyService
        Function GetMyLocalAgencies(ByVal addBlankAgency As Boolean, ByVal addBlankClinic As Boolean, ByVal excludeDeleted As Boolean) As ClientList(Of BusinessEntities.cLocalAgency)
        Function GetLocalAgencies(ByVal addBlankAgency As Boolean, ByVal excludeDeleted As Boolean) As ClientList(Of BusinessEntities.cLocalAgency)
        Function GetLocalAgency(ByVal id As Guid) As BusinessEntities.cLocalAgency
        Function GetClinic(ByVal id As Guid) As BusinessEntities.cClinicList
    End Interface

End Namespace

Namespace TALMEBEX.LAClinicCountiesController

    Public Class LocalAgencyService
        Implements [Interface].Services.ILocalAgencyService

        Private ReadOnly _data As XElement

        Public Sub New(ByVal data As XElement)
            _data = data
        End Sub

        ''' <summary>The agencies where the login user holds a unit permission.</summary>
        Public Function GetMyLocalAgencies(ByVal addBlankAgency As Boolean, ByVal addBlankClinic As Boolean, ByVal excludeDeleted As Boolean) As ClientList(Of [Interface].BusinessEntities.cLocalAgency) _
            Implements [Interface].Services.ILocalAgencyService.GetMyLocalAgencies
            Dim mine As New HashSet(Of String)(_data.<permissions>.<permission>.Select(Function(p) p.@agency))
            Return Agencies(_data.<agencies>.<agency>.Where(Function(a) mine.Contains(a.@id)), addBlankAgency, addBlankClinic, excludeDeleted)
        End Function

        Public Function GetLocalAgencies(ByVal addBlankAgency As Boolean, ByVal excludeDeleted As Boolean) As ClientList(Of [Interface].BusinessEntities.cLocalAgency) _
            Implements [Interface].Services.ILocalAgencyService.GetLocalAgencies
            Return Agencies(_data.<agencies>.<agency>, addBlankAgency, False, excludeDeleted)
        End Function

        ''' <summary>Nothing for an unknown ID.</summary>
        Public Function GetLocalAgency(ByVal id As Guid) As [Interface].BusinessEntities.cLocalAgency _
            Implements [Interface].Services.ILocalAgencyService.GetLocalAgency
            Return Agencies(_data.<agencies>.<agency>.Where(Function(a) New Guid(a.@id) = id), False, False, False).FirstOrDefault()
        End Function

        ''' <summary>Nothing for an unknown ID.</summary>
        Public Function GetClinic(ByVal id As Guid) As [Interface].BusinessEntities.cClinicList _
            Implements [Interface].Services.ILocalAgencyService.GetClinic
            Return Agencies(_data.<agencies>.<agency>, False, False, False).SelectMany(Function(a) a.cClinicListList).FirstOrDefault(Function(c) c.ID = id)
        End Function

        Private Shared Function Agencies(ByVal elements As IEnumerable(Of XElement), ByVal addBlankAgency As Boolean, ByVal addBlankClinic As Boolean, ByVal excludeDeleted As Boolean) As ClientList(Of [Interface].BusinessEntities.cLocalAgency)
            Dim list As New ClientList(Of [Interface].BusinessEntities.cLocalAgency)
            ' The blank agency carries one blank clinic, so choosing it puts the Clinic list back on blank.
            If addBlankAgency Then
                list.Add(New [Interface].BusinessEntities.cLocalAgency)
                list(0).cClinicListList.Add(New [Interface].BusinessEntities.cClinicList)
            End If
            For Each element As XElement In elements.Where(Function(e) Not (excludeDeleted AndAlso e.@deleted = "true"))
                Dim agency As New [Interface].BusinessEntities.cLocalAgency With {.ID = New Guid(element.@id), .LANumberinstring = element.@number}
                If addBlankClinic Then agency.cClinicListList.Add(New [Interface].BusinessEntities.cClinicList)
                For Each clinic As XElement In element.<clinic>.Where(Function(c) Not (excludeDeleted AndAlso c.@deleted = "true"))
                    agency.cClinicListList.Add(New [Interface].BusinessEntities.cClinicList With {.ID = New Guid(clinic.@id), .Clinicnumberinstring = clinic.@number})
                Next
                list.Add(agency)
            Next
            Return list
        End Function
    End Class

End Namespace
