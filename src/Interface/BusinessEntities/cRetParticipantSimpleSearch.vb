Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' One participant found by the simple search. Every property is of a type that the views'
    ''' result tables can name as "System." and the type's name.
    ''' </summary>
    Public Class cRetParticipantSimpleSearch
        Public Property FFFamilyID As Integer?
        Public Property FFMemberID As Integer?
        Public Property FFAgencyID As Integer?
        Public Property FFClinicID As Integer?
        Public Property ResultCount As Integer?
        Public Property LAIDClinicID As String
        Public Property ParticipantNameFirst As String
        Public Property ParticipantNameLast As String
        Public Property ParticipantTypeCd As String
        Public Property Category As String
        Public Property WICStatusCd As String
        Public Property WICStatusCode As String
        Public Property ZipCode As String
        Public Property FormattedPhoneNumber As String
        Public Property BirthDt As Date?
        Public Property DoNotCallIn As Boolean?
        Public Property ParentGuardian2In As Boolean?
        Public Property HasPermissions As Boolean
    End Class

    ''' <summary>One participant found by the advanced search; it carries the same fields.</summary>
    Public Class cRetParticipantAdvSearch
        Inherits cRetParticipantSimpleSearch
    End Class

End Namespace
