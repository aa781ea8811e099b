' Stand-in for the clinic-services data module: the current benefit family, its members and the
' head-of-household label come from the data file, and saving writes the members back to it
' (in memory). Not the real module.
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace TALMEBEX.ClinicServicesDataModule.[Interface].BusinessEntities

    Public Class cBenefitFamily
        Public Property ID As Guid
        Public Property FFFamilyID As Integer
        Public Property cFamilyMemberList As New ClientList(Of cFamilyMember)
    End Class

    Public Class cFamilyMember
        Public Property FFMemberID As Integer
    End Class

End Namespace

Namespace TALMEBEX.ClinicServicesDataModule.[Interface].Services

    Public Interface IClinicServicesDataModuleService
        ReadOnly Property BenefitFamily As BusinessEntities.cBenefitFamily
        ReadOnly Property HeadOfHouseholdLabel As String
        Sub SaveBenefitFamily()
        Sub RetrieveParticipants(ByVal memberIds As String, ByVal staffId As Guid)
    End Interface

End Namespace

Namespace TALMEBEX.ClinicServicesDataModule

    Public Class ClinicServicesDataModuleService
        Implements [Interface].Services.IClinicServicesDataModuleService

        Private ReadOnly _participants As IEnumerable(Of XElement)

        Public Sub New(ByVal data As XElement)
            Dim family As XElement = data.<currentFamily>.Single()
            _participants = data.<participants>.<participant>
            BenefitFamily = New [Interface].BusinessEntities.cBenefitFamily With {.ID = New Guid(family.@id), .FFFamilyID = CInt(family.@familyId)}
            For Each participant As XElement In _participants.Where(Function(p) p.@family = family.@familyId)
                BenefitFamily.cFamilyMemberList.Add(New [Interface].BusinessEntities.cFamilyMember With {.FFMemberID = CInt(participant.@person)})
            Next
            HeadOfHouseholdLabel = family.@headOfHouseholdLabel
        End Sub

        Public ReadOnly Property BenefitFamily As [Interface].BusinessEntities.cBenefitFamily Implements [Interface].Services.IClinicServicesDataModuleService.BenefitFamily

        Public ReadOnly Property HeadOfHouseholdLabel As String Implements [Interface].Services.IClinicServicesDataModuleService.HeadOfHouseholdLabel

        ''' <summary>
        ''' Adds the participants named in memberIds, such as "101, 205", to the current family.
        ''' The staff member is not recorded here.
        ''' </summary>
        Public Sub RetrieveParticipants(ByVal memberIds As String, ByVal staffId As Guid) Implements [Interface].Services.IClinicServicesDataModuleService.RetrieveParticipants
            For Each memberId As Integer In memberIds.Split(","c).Select(Function(id) CInt(id.Trim()))
                If _participants.Any(Function(p) CInt(p.@person) = memberId) AndAlso
                   Not BenefitFamily.cFamilyMemberList.Any(Function(m) m.FFMemberID = memberId) Then
                    BenefitFamily.cFamilyMemberList.Add(New [Interface].BusinessEntities.cFamilyMember With {.FFMemberID = memberId})
                End If
            Next
        End Sub

        ''' <summary>Each member's participant now belongs to the current family.</summary>
        Public Sub SaveBenefitFamily() Implements [Interface].Services.IClinicServicesDataModuleService.SaveBenefitFamily
            For Each member As [Interface].BusinessEntities.cFamilyMember In BenefitFamily.cFamilyMemberList
                _participants.Single(Function(p) CInt(p.@person) = member.FFMemberID).@family = CStr(BenefitFamily.FFFamilyID)
            Next
        End Sub
    End Class

End Namespace
