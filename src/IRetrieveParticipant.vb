Imports TALMEBEX.Infrastructure.Layout
Imports System.Windows.Forms

''' <summary>
''' Interface defines the methods in the View portion of MVVM concept
''' </summary>
Public Interface IRetrieveParticipant

#Region "Legacy methods; Do not use for new functionality"

    'Bind the variables to data sources
    Sub BindLaId()

    'Bind the Search result
    Sub BindSimpleSearchData()

    ''' <summary>
    ''' Binds the advanced search results, the counterpart of BindSimpleSearchData; the contract
    ''' does not say which of the two a search should call.
    ''' </summary>
    Sub BindAdvancedSearchData()

    ''' <summary>
    ''' Returns a string tag for the simple search; the contract sets no format for it, so
    ''' callers should not assume it is non-empty.
    ''' </summary>
    Function SimpleSearchTag() As String

#End Region

#Region "Shared; Use for new functionality"

    ''' <summary>
    ''' Sets (or resets) the WorkItem State for Read-only.
    ''' </summary>
    Sub MakeReadOnly(ByVal value As Boolean)


    ''' <summary>
    ''' Sets a new Cursor to be used for the window, or perform other tasks to indicate a busy operation
    ''' is occurring.
    ''' </summary>
    Sub SetCursor(ByVal theCursor As Cursor)

    ''' <summary>
    ''' Called to allow the view to run code that may not be appropriate in Form.Close event before
    ''' the window is closed.
    ''' </summary>
    Sub PrepareToClose()

#End Region

End Interface
