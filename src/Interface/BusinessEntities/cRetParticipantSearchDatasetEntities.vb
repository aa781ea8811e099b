Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace [Interface].BusinessEntities

    ''' <summary>The simple search's result: the participants found, and those shown.</summary>
    Public Class cRetParticipantSimpleSearchDatasetEntity
        Public Property cRetParticipantSimpleSearchList As New ClientList(Of cRetParticipantSimpleSearch)
        Public Property FilteredSimpleList As New ClientList(Of cRetParticipantSimpleSearch)
    End Class

    ''' <summary>The advanced search's result: the participants found, and those shown.</summary>
    Public Class cRetParticipantAdvSearchDatasetEntity
        Public Property cRetParticipantAdvSearchList As New ClientList(Of cRetParticipantAdvSearch)
        Public Property FilteredAdvancedList As New ClientList(Of cRetParticipantAdvSearch)
    End Class

End Namespace
