Namespace [Interface].BusinessEntities

    ''' <summary>What a simple search asks the clinic service for: one ID, or the SSN.</summary>
    Public Class cSimpleSearchParameters

        ''' <summary>
        ''' Leaves every property Nothing, so a caller can set just the properties it needs.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Stores each argument unchanged in its property; none is checked, so any mix of values,
        ''' Nothing included, is kept as given.
        ''' </summary>
        Public Sub New(ByVal laId As Integer?, ByVal familyId As Integer?, ByVal personId As Integer?, _
                       ByVal oldParticipantId As String, ByVal ssn As String)
            Me.FFLocalAgencyID = laId
            Me.FamilyID = familyId
            Me.PersonID = personId
            Me.OldParticipantID = oldParticipantId
            Me.SSN = ssn
        End Sub

        ''' <summary>
        ''' The IDs are nullable, so an ID that is not given stays Nothing rather than zero.
        ''' </summary>
        Public Property FFLocalAgencyID As Integer?
        Public Property FamilyID As Integer?
        Public Property PersonID As Integer?
        Public Property OldParticipantID As String
        Public Property SSN As String
    End Class

End Namespace
