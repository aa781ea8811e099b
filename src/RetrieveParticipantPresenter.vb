' Drives the retrieve-participant screen of a Composite UI application. It validates simple and
' advanced participant searches, calls the clinic proxy service, and translates the returned
' dataset into client entities. It then decorates each row for display and asks the view to bind
' the result. Services reach the presenter by injection: the proxy and translator through the
' constructor, the rest through write-only properties, so none is usable until the container has
' built the object. Validation and result checks gather cErrorMessage objects into one list for
' DisplayErrorMessages. Navigation to a chosen family goes out as global event topics, and
' OnViewReady loads agencies, clinics and the head-of-household label before the view binds its
' agency list.
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports System.Windows.Forms
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Imports TALMEBEX.ClinicServices.RetrieveParticipant.Interface.BusinessEntities
Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities
Imports TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities
Imports TALMEBEX.LoginController.Interface.BusinessEntities
Imports TALMEBEX.CodeController.Interface.BusinessEntities
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities

''' <summary>
''' Inherits the clinic-service presenter base with IRetrieveParticipant as its type argument; every
''' View call below goes to that view interface.
''' </summary>
Public Class RetrieveParticipantPresenter
    Inherits TALMEBEX.CSViewModule.ClinicServicePresenter(Of IRetrieveParticipant)

#Region "Constructor"

    ''' <summary>
    ''' Constructor for the Retrieve Participant presenter
    ''' </summary>
    ''' <param name="service"></param>
    ''' <param name="translator"></param>
    ''' <remarks></remarks>
    Public Sub New(<ServiceDependency()> ByVal service As ClinicProxyService.IClinicProxyService, _
     <ServiceDependency()> ByVal translator As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService)

        ' Constructor injection supplies the proxy that runs both searches and the translator that
        ' turns its datasets into client entities; SimpleSearch and AdvancedSearch cannot work
        ' without either.
        _service = service
        _translator = translator

    End Sub

#End Region

#Region " Common/Reference Services "

    ''' <summary>
    ''' Setter injection: the container assigns these after construction, so the fields they fill
    ''' are still Nothing while the constructor runs and must not be used there.
    ''' </summary>
    <ServiceDependency()> _
    Public WriteOnly Property LAClinicCountiesService() As TALMEBEX.LAClinicCountiesController.Interface.Services.ILocalAgencyService
        Set(ByVal value As TALMEBEX.LAClinicCountiesController.Interface.Services.ILocalAgencyService)
            _laClinicService = value
        End Set
    End Property

    <ServiceDependency()> _
    Public WriteOnly Property LoginService() As TALMEBEX.LoginController.Interface.Services.ILoginService
        Set(ByVal value As TALMEBEX.LoginController.Interface.Services.ILoginService)
            _loginService = value
        End Set
    End Property

    <ServiceDependency()> _
    Public WriteOnly Property CodeService() As TALMEBEX.CodeController.Interface.Services.ICodeService
        Set(ByVal value As TALMEBEX.CodeController.Interface.Services.ICodeService)
            _codeService = value
        End Set
    End Property

    <ServiceDependency()> _
    Public WriteOnly Property SystemParmService() As TALMEBEX.SystemParameterController.Interface.Services.ISystemParameterService
        Set(ByVal Value As SystemParameterController.Interface.Services.ISystemParameterService)
            _systemParmService = Value
        End Set
    End Property

    <ServiceDependency()> _
    Public WriteOnly Property ErrorMessageService() As TALMEBEX.ErrorMessageController.Interface.Services.IErrorMessageService
        Set(ByVal Value As TALMEBEX.ErrorMessageController.Interface.Services.IErrorMessageService)
            _errorMessageService = Value
        End Set
    End Property

#End Region

#Region "Service Properties"

    Private _service As TALMEBEX.ClinicProxyService.IClinicProxyService
    Private _translator As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService

#End Region

#Region " Class Level Variables "

    ''' <summary>
    ''' Hold the last translated results; each search replaces these objects with freshly translated
    ''' ones, and SimpleSearch sets its field to Nothing on any failed or empty search.
    ''' </summary>
    Private _entitySimpleSearch As cRetParticipantSimpleSearchDatasetEntity = New cRetParticipantSimpleSearchDatasetEntity
    Private _entityAdvancedSearch As cRetParticipantAdvSearchDatasetEntity = New cRetParticipantAdvSearchDatasetEntity

    ''' <summary>
    ''' Kept apart from the FilteredSimpleList and FilteredAdvancedList inside the search entities;
    ''' these lists are what FilteredSimpleSearchData and FilteredAdvancedSearchData return.
    ''' </summary>
    Private _entitySortableSimpleSearch As ClientList(Of cRetParticipantSimpleSearchDatasetEntity) = New ClientList(Of cRetParticipantSimpleSearchDatasetEntity)
    Private _entitySortableAdvancedSearch As ClientList(Of cRetParticipantAdvSearchDatasetEntity) = New ClientList(Of cRetParticipantAdvSearchDatasetEntity)

    Private _laClinicService As TALMEBEX.LAClinicCountiesController.Interface.Services.ILocalAgencyService
    Private _codeService As TALMEBEX.CodeController.Interface.Services.ICodeService
    Private _datamodule As TALMEBEX.ClinicServicesDataModule.Interface.Services.IClinicServicesDataModuleService
    Private _loginService As TALMEBEX.LoginController.Interface.Services.ILoginService
    Private _systemParmService As SystemParameterController.Interface.Services.ISystemParameterService
    Private _errorMessageService As ErrorMessageController.Interface.Services.IErrorMessageService
    Private _benefitFamily As cBenefitFamily


    ''' <summary>
    ''' Filled by OnViewReady from the user's agencies and their clinics, keyed by ID;
    ''' Dictionary.Add throws on a repeated key, so each ID may appear only once per run of
    ''' OnViewReady.
    ''' </summary>
    Private _userClinicList As Dictionary(Of Guid, cClinicList) = New Dictionary(Of Guid, cClinicList)

    Private _userLocalAgencyList As Dictionary(Of Guid, cLocalAgency) = New Dictionary(Of Guid, cLocalAgency)

    ''' <summary>
    ''' Set by OnViewReady from the login's application settings.
    ''' </summary>
    Private _loginClinicId As Guid

    ''' <summary>
    ''' Default head-of-household label; OnViewReady replaces it with the data module's label when
    ''' that is not empty, and GetErrorMessage formats it into messages.
    ''' </summary>
    Private _sysParamHOH As String = "Endorser"

#End Region

#Region " Events "

#Region " Publish Events "

    ''' <summary>
    ''' Global publications: subscribers anywhere in the application receive these by the exact
    ''' topic string, so a renamed topic no longer reaches them.
    ''' </summary>
    <EventPublication("nodeClinicServicesFamilyIntakeFamily", PublicationScope.Global)> _
    Public Event OnShowFamily As EventHandler(Of EventArgs)
    <EventPublication("SelectFamilyNode", PublicationScope.Global)> _
    Public Event OnSelectNode As EventHandler(Of EventArgs)

    <EventPublication("Set Family Search ID", PublicationScope.Global)> _
    Public Event LoadRetrieveParticipants As EventHandler(Of EventArgs(Of Guid))


    ''' <summary>
    ''' Carries a family number and a walk-in/transfer flag; within this class it is raised only by
    ''' RaiseEventPopUp.
    ''' </summary>
    <EventPublication("StateWideSketchPopUp", PublicationScope.Global)> _
    Public Event StateWideSketchPopUp As EventHandler(Of EventArgs(Of Integer, Boolean))


#End Region

#End Region


    ''' <summary>
    ''' Returns the head of household label
    ''' </summary>
    ''' <returns> </returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HOHLabel() As Object
        Get
            Return _sysParamHOH
        End Get
    End Property

    ''' <summary>
    ''' Returns All The Agency without any deletes 
    ''' </summary>
    Public ReadOnly Property GetallAgency() As ClientList(Of cLocalAgency)
        Get
            ' Queries the local agency service on every read; nothing is cached.
            Return _laClinicService.GetLocalAgencies(True, True)
        End Get
    End Property

    ''' <summary>
    ''' Returns only login agency and also it should not be not deleted 
    ''' </summary>
    ''' <returns> </returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LoginAgencyNow() As ClientList(Of cLocalAgency)
        Get
            ' Builds a two-entry list: a newly constructed cLocalAgency first, then the agency
            ' whose ID is the login's LAID. When no agency is found the list comes back empty,
            ' without the blank entry.
            Dim _localAgencyList As New ClientList(Of cLocalAgency)
            Dim _localAgency As TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities.cLocalAgency
            _localAgency = _laClinicService.GetLocalAgency(_loginService.GetUserApplicationSetting().LAID)
            If _localAgency IsNot Nothing Then
                Dim _defaultLocalAgency As New cLocalAgency
                _localAgencyList.Add(_defaultLocalAgency)
                _localAgencyList.Add(_localAgency)
            End If
            Return _localAgencyList
        End Get
    End Property
    ''' <summary>
    ''' Returns only login clinic and also it should not be not deleted
    ''' </summary>
    ''' <returns> </returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LoginClinicNow() As cClinicList
        Get
            ' Looks up the clinic for the login's ClinicID on every read; OnViewReady stores the
            ' same ID in _loginClinicId.
            Return _laClinicService.GetClinic(_loginService.GetUserApplicationSetting().ClinicID)
        End Get
    End Property

#Region " Properties "

    ''' <summary>
    ''' ClinicServiceDataModule 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' 
    <ServiceDependency()> _
    Public Property ClinicServiceDataModule() As TALMEBEX.ClinicServicesDataModule.Interface.Services.IClinicServicesDataModuleService
        Get
            Return _datamodule
        End Get
        Set(ByVal value As TALMEBEX.ClinicServicesDataModule.Interface.Services.IClinicServicesDataModuleService)
            ' The data module is injected through this read-write property and is used by
            ' ValidateSimpleSearch, Save, BenefitFamilyID and OnViewReady.
            _datamodule = value
        End Set
    End Property
    ''' <summary>
    ''' Benefit Family 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BenefitFamilyID() As Guid
        Get

            ' Requires the data module's BenefitFamily to be loaded, or this read throws;
            ' RetrieveParticipants publishes the ID it returns.
            Return _datamodule.BenefitFamily.ID

        End Get


    End Property
    Public ReadOnly Property SimpleSearchData() As cRetParticipantSimpleSearchDatasetEntity
        Get
            Return _entitySimpleSearch
        End Get
    End Property
    Public ReadOnly Property AdvancedSearchData() As cRetParticipantAdvSearchDatasetEntity
        Get
            Return _entityAdvancedSearch
        End Get
    End Property

    Public ReadOnly Property FilteredSimpleSearchData() As ClientList(Of cRetParticipantSimpleSearchDatasetEntity)
        Get
            Return _entitySortableSimpleSearch
        End Get
    End Property

    Public ReadOnly Property FilteredAdvancedSearchData() As ClientList(Of cRetParticipantAdvSearchDatasetEntity)
        Get
            Return _entitySortableAdvancedSearch
        End Get
    End Property
    Public ReadOnly Property SearchResult() As Integer
        Get
            ' Upper bound used by ValidateResultCount, read from the system parameter service on
            ' each access.
            Return _systemParmService.GetSystemParameter("ClinicServices.MaxSearchResults").IntegerValue.Value
        End Get
    End Property
    Public ReadOnly Property StaffPersonID() As Guid
        Get
            Return _loginService.GetStfpID()
        End Get
    End Property
    Public ReadOnly Property OldPartId() As String
        Get
            ' Both flags are character values read from system parameters on each access and
            ' passed through without interpretation here.
            Return _systemParmService.GetSystemParameter("ClinicServices.ShowOldParticipantID").CharacterValue
        End Get
    End Property
    Public ReadOnly Property DisplayFirstNameFirst() As String
        Get
            Return _systemParmService.GetSystemParameter("ClinicServices.DisplayFirstNameFirst").CharacterValue
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Publishes the StateWideSketchPopUp topic with the family number and walk-in/transfer flag
    ''' packed into one EventArgs(Of Integer, Boolean).
    ''' </summary>
    Public Sub RaiseEventPopUp(ByVal familyid As Integer, ByVal Showwalkintransfer As Boolean)

        RaiseEvent StateWideSketchPopUp(Me, New EventArgs(Of Integer, Boolean)(familyid, Showwalkintransfer))
    End Sub
    ''' <summary>
    ''' Implements the required method for preparing to close
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub PrepareToClose()

        ' The base class prepares first, then the view is told to prepare.
        MyBase.PrepareToClose()
        View.PrepareToClose()

    End Sub

    Protected Overrides Function Save() As Boolean
        ' Saving is delegated to the data module's SaveBenefitFamily; the Boolean result is
        ' Nothing, which Visual Basic reads as False.
        _datamodule.SaveBenefitFamily()
        Return Nothing
    End Function
    ''' <summary>
    ''' This method will validate and retrieve records that match the search criteria entered
    ''' by the users.
    ''' </summary>
    ''' <param name="searchTag"></param>
    ''' <param name="searchText"></param>
    ''' <remarks></remarks>
    Public Sub SimpleSearch(ByVal searchTag As String, _
    ByVal searchText As String)

        ' ValidateSimpleSearch returns True when it found errors, so the search runs only when it
        ' returns False; its messages are already on screen by then.
        If Not ValidateSimpleSearch(searchTag, searchText) Then

            ' GetSimpleSearch relies on the validation above having proved Family ID and Person ID
            ' text numeric and at most nine characters.
            Dim _searchParams As cSimpleSearchParameters = GetSimpleSearch(searchTag, searchText)
            Dim _entity As TALMEBEX.ClinicServices.RetrieveParticipant.Interface.BusinessEntities.cRetParticipantSimpleSearchDatasetEntity = New cRetParticipantSimpleSearchDatasetEntity
            Dim dataSet As New TALMEBEX.Services.ClinicServices.BusinessObjects.RetParticipantSimpleSearchDatasetEntity
            DisplayStatus("Retrieving Participants...")
            ' The wait cursor is set only on the search path; the reset at the end of the method
            ' runs on every path.
            View.SetCursor(Cursors.WaitCursor)

            'added on 8/15
            dataSet = _service.RetrieveParticipantSimpleSearch(_searchParams.FFLocalAgencyID, _
                                                        _searchParams.FamilyID, _
                                                        _searchParams.PersonID, _
                                                        _searchParams.OldParticipantID)

            ' An empty result list skips translation; the Else branch clears the entity, rebinds
            ' the view and reports message 9032 through ValidateResultCount(0).
            If dataSet.RetParticipantSimpleSearchList.Length > 0 Then
                ' Translation replaces the whole entity; its FilteredSimpleList is then emptied
                ' and refilled with every translated row, so here the filtered list holds the same
                ' rows as the full list.
                _entitySimpleSearch = _translator.Translate(Of TALMEBEX.ClinicServices.RetrieveParticipant.Interface.BusinessEntities.cRetParticipantSimpleSearchDatasetEntity)(dataSet)
                _entitySimpleSearch.FilteredSimpleList.Clear()
                ' Edit permission is looked up once for the whole result; when GetAccess returns
                ' Nothing, each row's HasPermissions keeps the value translation gave it.
                Dim _iunitaccess As IUnitAccess = GetAccess("IN Family")
                For Each _item As cRetParticipantSimpleSearch In _entitySimpleSearch.cRetParticipantSimpleSearchList
                    If _item.FFAgencyID.HasValue Then
                        If _item.FFClinicID.HasValue Then
                            ' The display key joins agency and clinic numbers, e.g. agency 21 and
                            ' clinic 4 give "21-4"; a row missing either number keeps its
                            ' translated LAIDClinicID.
                            _item.LAIDClinicID = _item.FFAgencyID.Value & "-" & _item.FFClinicID.Value
                        End If
                    End If
                    If _iunitaccess IsNot Nothing Then
                        _item.HasPermissions = _iunitaccess.CanEdit
                    End If
                    _entitySimpleSearch.FilteredSimpleList.Add(_item)
                Next
                If _entitySimpleSearch.FilteredSimpleList.Count > 0 Then
                    For Each _presimleitem As cRetParticipantSimpleSearch In _entitySimpleSearch.FilteredSimpleList
                        If _presimleitem.ParticipantTypeCd IsNot Nothing Then
                            ' Code descriptions are looked up only for rows that carry a code;
                            ' table 99 fills Category and table 155 fills the WIC status text.
                            _presimleitem.Category = _codeService.GetCodeDescription(99, _presimleitem.ParticipantTypeCd)
                        End If
                        If _presimleitem.WICStatusCd IsNot Nothing Then
                            _presimleitem.WICStatusCode = _codeService.GetCodeDescription(155, _presimleitem.WICStatusCd)
                        End If
                        'added on 8/10
                        If _presimleitem.FFAgencyID.HasValue Then
                            If _presimleitem.FFClinicID.HasValue Then
                                _presimleitem.LAIDClinicID = _presimleitem.FFAgencyID.Value & "-" & _presimleitem.FFClinicID.Value
                            End If
                        End If
                        If _presimleitem.DoNotCallIn.HasValue Then
                            If _presimleitem.DoNotCallIn.Value = True Then
                                ' Rows flagged do-not-call have their formatted phone number
                                ' blanked before binding, so the view receives an empty number.
                                _presimleitem.FormattedPhoneNumber = String.Empty
                            End If
                        End If
                    Next
                    View.BindSimpleSearchData()
                Else
                    ' Reached only when the dataset had rows but translation produced none;
                    ' handled like an empty result.
                    _entitySimpleSearch = Nothing
                    View.BindSimpleSearchData()
                    ValidateResultCount(0)
                End If

            Else
                _entitySimpleSearch = Nothing
                View.BindSimpleSearchData()
                ValidateResultCount(0)

            End If

        Else
            ' Validation failed: the previous results are dropped and the view rebound, but no
            ' count message is added because ValidateSimpleSearch already showed its own.
            _entitySimpleSearch = Nothing
            View.BindSimpleSearchData()
        End If
        ' Status and cursor are reset on every path that finishes normally, including the
        ' validation-failure path that never set the wait cursor.
        DisplayStatus("Ready")
        View.SetCursor(Cursors.Default)
    End Sub

    ''' <summary>
    ''' Gets the current search parameter
    ''' </summary>
    ''' <param name="searchTag"></param>
    ''' <param name="searchText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSimpleSearch(ByVal searchTag As String, ByVal searchText As String) As cSimpleSearchParameters

        'Instantiating cSimpleSearchParameters which inherits from SimpleSearchParameters entity
        Dim _searchParams As cSimpleSearchParameters = New cSimpleSearchParameters

        ' An unmatched tag returns the empty parameters created above. Family ID and Person ID
        ' must be numeric text or Convert.ToInt32 throws. ValidateSimpleSearch must run first
        ' to keep them numeric and nine characters or fewer.
        Select Case searchTag

            Case "Family ID"
                ' Each case fills one slot of the five-argument constructor: family ID second,
                ' person ID third, old participant ID fourth, SSN text fifth; the first slot stays
                ' Nothing in every case.
                _searchParams = New cSimpleSearchParameters(Nothing, Convert.ToInt32(searchText), Nothing, Nothing, Nothing)
            Case "Person ID"
                _searchParams = New cSimpleSearchParameters(Nothing, Nothing, Convert.ToInt32(searchText), Nothing, Nothing)
            Case "Social Security Number"
                _searchParams = New cSimpleSearchParameters(Nothing, Nothing, Nothing, Nothing, searchText)
            Case "Old Participant ID"
                _searchParams = New cSimpleSearchParameters(Nothing, Nothing, Nothing, searchText, Nothing)
        End Select

        Return _searchParams

    End Function

    ''' <summary>
    ''' Validation Check for the Simple Search Tag and Search Text.
    ''' </summary>
    ''' <param name="searchTag"></param>
    ''' <param name="searchText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValidateSimpleSearch(ByVal searchTag As String, ByVal searchText As String) As Boolean
        ' Returns True when at least one problem was found, and SimpleSearch negates it; every
        ' path ends by showing the collected list, which is empty when the input passed.
        Dim _error As Boolean = False
        Dim _errorList As TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage) = New TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage)
        Dim _errormsg As cErrorMessage

        'Displays an error message when the Search Text is empty.
        If String.IsNullOrEmpty(searchText) Then
            _error = True
            ' Empty or Nothing text gets message 9030, the same one NoSearchCriteriaAdvancedSearch
            ' shows, and no tag-specific check runs.
            _errormsg = _errorMessageService.GetErrorMessage(9030)
            _errorList.Add(_errormsg)
        Else
            Select Case searchTag
                'Validations do not apply if the Search Tag is Social Security Number.
                'The search tag 'SSN' is hidden from the End users. Use of 'SSN' is limited to finding participants who have same SSN numbers from Data Table.
                Case "Family ID"
                    ' Rejects text longer than nine characters or not parseable as Integer, e.g.
                    ' "1234567890" (ten characters) or "12a"; OrElse skips the parse once the
                    ' length test has failed.
                    Select Case searchText.Length > 9 OrElse Not Integer.TryParse(searchText, Nothing)
                        Case True
                            _error = True
                            _errormsg = _errorMessageService.GetErrorMessage(9522)
                            Dim _msg As String = _errormsg.PublicErrorDc
                            ' Message 9522 is a template whose {0} placeholder is replaced with
                            ' the field name, trailing space included.
                            _errormsg.PublicErrorDc = _msg.Replace("{0}", "Family ID ")
                            _errorList.Add(_errormsg)
                    End Select
                    ' The Select Case above does not stop the flow, so the comparison runs only
                    ' when it found no error: longer or non-numeric text would make
                    ' Convert.ToInt32 throw. A match with the family already loaded in the data
                    ' module adds message 10063.
                    If Not _error AndAlso Convert.ToInt32(searchText) = ClinicServiceDataModule.BenefitFamily.FFFamilyID Then
                        _error = True
                        _errormsg = _errorMessageService.GetErrorMessage(10063)
                        _errorList.Add(_errormsg)
                    End If
                Case "Person ID"
                    Select Case searchText.Length > 9 OrElse Not Integer.TryParse(searchText, Nothing)
                        Case True

                            _error = True
                            _errormsg = _errorMessageService.GetErrorMessage(9522)
                            Dim _msg As String = _errormsg.PublicErrorDc
                            _errormsg.PublicErrorDc = _msg.Replace("{0}", "Person ID ")
                            _errorList.Add(_errormsg)
                    End Select
                    ' Requires BenefitFamily and its member list to be loaded, as the Family ID
                    ' branch also does; the loop runs even after a format error, but the Not
                    ' _error guard keeps bad text away from Convert.ToInt32.
                    For Each _familymember As TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities.cFamilyMember In Me.ClinicServiceDataModule.BenefitFamily.cFamilyMemberList
                        ' This is the same guard as for Family ID, tested against each member
                        ' of the loaded family. Exit For keeps this to at most one 10063
                        ' message even if several members share the ID.
                        If Not _error AndAlso Convert.ToInt32(searchText) = _familymember.FFMemberID Then
                            _error = True
                            _errormsg = _errorMessageService.GetErrorMessage(10063)
                            _errorList.Add(_errormsg)
                            Exit For
                        End If
                    Next
                ' Old Participant ID and Social Security Number text pass with no check beyond
                ' being non-empty.
                Case "Old Participant ID"

            End Select
        End If

        ' Called on every path, with an empty list when the input passed.
        DisplayErrorMessages(_errorList)
        Return _error
    End Function
    ''' <summary>
    ''' No fields searched in Advanced Search Tab 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub NoSearchCriteriaAdvancedSearch()
        ' Shows message 9030 on its own, the same message ValidateSimpleSearch uses for empty
        ' search text.
        Dim _errorList As TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage) = New TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage)
        Dim _errormsg As cErrorMessage
        _errormsg = _errorMessageService.GetErrorMessage(9030)

        _errorList.Add(_errormsg)

        DisplayErrorMessages(_errorList)
    End Sub

    ''' <summary>
    ''' This method will gather all of the user-entered criteria from the view and will
    ''' then call the appropriate proxy-service method.
    ''' </summary>
    ''' <param name="currentFamilyId"></param>
    ''' <param name="laId"></param>
    ''' <param name="clnId"></param>
    ''' <param name="lastName"></param>
    ''' <param name="firstName"></param>
    ''' <param name="birthDt"></param>
    ''' <param name="useSoundexSearch"></param>
    ''' <param name="aliasName"></param>
    ''' <param name="zipCode"></param>
    ''' <param name="areaCd"></param>
    ''' <param name="phoneNo"></param>
    ''' <remarks></remarks>
    Public Sub AdvancedSearch(ByVal currentFamilyId As Integer, _
    ByVal laId As Nullable(Of Integer), _
    ByVal clnId As Nullable(Of Integer), _
    ByVal lastName As String, _
    ByVal firstName As String, _
    ByVal birthDt As String, _
    ByVal useSoundexSearch As Nullable(Of Boolean), _
    ByVal aliasName As Nullable(Of Boolean), _
    ByVal zipCode As String, _
    ByVal areaCd As String, _
    ByVal phoneNo As String)

        Dim dataSet As New TALMEBEX.Services.ClinicServices.BusinessObjects.RetParticipantAdvSearchDatasetEntity
        DisplayStatus("Retrieving Participants...")
        View.SetCursor(Cursors.WaitCursor)

        'added line below 8/15
        dataSet = _service.RetrieveParticipantAdvancedSearch(currentFamilyId, laId, clnId, lastName, firstName, birthDt, useSoundexSearch, aliasName, zipCode, areaCd, phoneNo)
        ' The old filtered list is emptied before the new result is checked, so stale rows go even
        ' when nothing comes back; unlike the simple search, this entity is never set to Nothing.
        _entityAdvancedSearch.FilteredAdvancedList.Clear()

        ' Three outcomes reach ValidateResultCount: no rows gives 0 (message 9032), rows that
        ' translate to nothing give -5 (message 9101), and otherwise the first row's ResultCount
        ' is passed, so an over-limit total gives 9029.
        If dataSet.RetParticipantAdvSearchList.Length > 0 Then
            _entityAdvancedSearch = _translator.Translate(Of TALMEBEX.ClinicServices.RetrieveParticipant.Interface.BusinessEntities.cRetParticipantAdvSearchDatasetEntity)(dataSet)
            Dim _iunitaccess As IUnitAccess = GetAccess("IN Family")
            For Each _item As cRetParticipantAdvSearch In _entityAdvancedSearch.cRetParticipantAdvSearchList
                If _item.FFAgencyID.HasValue Then
                    If _item.FFClinicID.HasValue Then
                        _item.LAIDClinicID = _item.FFAgencyID.Value & "-" & _item.FFClinicID.Value
                    End If
                End If
                If _iunitaccess IsNot Nothing Then
                    _item.HasPermissions = _iunitaccess.CanEdit
                End If
                ' Every translated row is copied into the filtered list, so the Else at the -5
                ' branch runs only when translation yields no rows.
                _entityAdvancedSearch.FilteredAdvancedList.Add(_item)
            Next
            If _entityAdvancedSearch.FilteredAdvancedList.Count > 0 Then
                For Each _preadvsearchitem As cRetParticipantAdvSearch In _entityAdvancedSearch.FilteredAdvancedList
                    ' Both descriptions are looked up for every row, with table 99 for Category
                    ' and table 155 for the WIC status text.
                    _preadvsearchitem.Category = _codeService.GetCodeDescription(99, _preadvsearchitem.ParticipantTypeCd)
                    _preadvsearchitem.WICStatusCode = _codeService.GetCodeDescription(155, _preadvsearchitem.WICStatusCd)
                    'added 8/10
                    If _preadvsearchitem.FFAgencyID.HasValue Then
                        If _preadvsearchitem.FFClinicID.HasValue Then
                            _preadvsearchitem.LAIDClinicID = _preadvsearchitem.FFAgencyID.Value & "-" & _preadvsearchitem.FFClinicID.Value
                        End If
                    End If
                    If _preadvsearchitem.DoNotCallIn.HasValue Then
                        If _preadvsearchitem.DoNotCallIn.Value = True Then
                            _preadvsearchitem.FormattedPhoneNumber = String.Empty
                        End If
                    End If

                Next
                View.BindAdvancedSearchData()
                ' The total count travels on the first row only; when it has no value,
                ' ValidateResultCount is not called for this search.
                If _entityAdvancedSearch.cRetParticipantAdvSearchList(0).ResultCount.HasValue Then
                    ValidateResultCount(_entityAdvancedSearch.cRetParticipantAdvSearchList(0).ResultCount.Value)
                End If
            Else
                View.BindAdvancedSearchData()
                ValidateResultCount(-5)
            End If
        Else
            View.BindAdvancedSearchData()
            ValidateResultCount(0)
        End If
        DisplayStatus("Ready")
        View.SetCursor(Cursors.Default)
    End Sub


#Region " OnViewReady "
    ''' <summary>
    ''' Do your magic to initialize the view before showing it.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub OnViewReady()
        ' Base initialization runs first; the agency and clinic maps and the label are then
        ' settled before the view binds its agency list.
        MyBase.OnViewReady()

        'retrieve agencies
        For Each _agency As TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities.cLocalAgency In _laClinicService.GetMyLocalAgencies(False, False, True)
            _userLocalAgencyList.Add(_agency.ID, _agency)
            For Each _clinic As TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities.cClinicList In _agency.cClinicListList
                _userClinicList.Add(_clinic.ID, _clinic)
            Next
        Next
        _loginClinicId = _loginService.GetUserApplicationSetting().ClinicID
        ' An empty or Nothing label from the data module leaves the default "Endorser" in place.
        If Not String.IsNullOrEmpty(_datamodule.HeadOfHouseholdLabel) Then
            _sysParamHOH = _datamodule.HeadOfHouseholdLabel
        End If
        View.BindLaId()
    End Sub

#End Region
    Public Sub ShowFamily()
        ' Menu items are removed before anything is published, and the family-view topic is raised
        ' before the node-selection topic.
        RemoveMenuItems()
        RaiseEvent OnShowFamily(Me, New EventArgs)
        RaiseEvent OnSelectNode(Me, New EventArgs)
    End Sub
    ''' <summary>
    ''' Clears all messages by overriding the DisplayErrorMessages method to AllEmpty cError list
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearAllMessages()
        Dim _errorEmptyList As TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage) = New TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage)

        DisplayErrorMessages(_errorEmptyList)
    End Sub
    ''' <summary>
    ''' Function used to check the number of search results against the System Parameter Result Count
    ''' </summary>
    ''' <param name="resultcount"></param>
    ''' <remarks></remarks>

    Public Sub ValidateResultCount(ByVal resultcount As Integer)
        ' Maps a count to messages: above SearchResult adds 9029, exactly 0 adds 9032, and -5, a
        ' marker from AdvancedSearch, adds 9101. With a limit of 500, a count of 600 shows 9029,
        ' while a count of 20 shows an empty list.
        Dim _errorList As TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage) = New TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage)
        Dim _errmessage As cErrorMessage

        If resultcount > Me.SearchResult Then
            _errmessage = _errorMessageService.GetErrorMessage(9029)
            _errorList.Add(_errmessage)
        End If

        If resultcount = 0 Then
            _errmessage = _errorMessageService.GetErrorMessage(9032)
            _errorList.Add(_errmessage)
        End If

        'displaying appropriate error message on the Advance Tab
        If resultcount = -5 Then
            _errmessage = _errorMessageService.GetErrorMessage(9101)
            _errorList.Add(_errmessage)
        End If

        DisplayErrorMessages(_errorList)
    End Sub


    ''' <summary>
    ''' Fetches the error service from the WorkItem at call time instead of using the injected
    ''' field, then shows message 9037 alone.
    ''' </summary>
    Public Sub validateWildCard()
        Dim errorService As TALMEBEX.ErrorMessageController.Interface.Services.IErrorMessageService

        errorService = WorkItem.Services.Get(Of TALMEBEX.ErrorMessageController.Interface.Services.IErrorMessageService)()

        Dim errorList As TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage) = New TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage)
        Dim errormsg As TALMEBEX.ErrorMessageController.Interface.BusinessEntities.cErrorMessage

        'wildcard validation message
        errormsg = errorService.GetErrorMessage(9037)
        errorList.Add(errormsg)

        DisplayErrorMessages(errorList)
    End Sub
    ''' <summary>
    ''' Same pattern as validateWildCard, showing message 9038 alone.
    ''' </summary>
    Public Sub validateWildCardforsoundex()
        Dim errorService As TALMEBEX.ErrorMessageController.Interface.Services.IErrorMessageService

        errorService = WorkItem.Services.Get(Of TALMEBEX.ErrorMessageController.Interface.Services.IErrorMessageService)()

        Dim errorList As TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage) = New TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage)
        Dim errormsg As TALMEBEX.ErrorMessageController.Interface.BusinessEntities.cErrorMessage

        'wildcard validation message
        errormsg = errorService.GetErrorMessage(9038)
        errorList.Add(errormsg)

        DisplayErrorMessages(errorList)
    End Sub

    ''' <summary>
    ''' Shows the given list and returns True only when it is empty, so a list built with
    ''' AddErrorMessage can be shown and checked in one call.
    ''' </summary>
    Public Function Validate(ByVal Errors As ClientList(Of cErrorMessage)) As Boolean
        Dim isValid As Boolean

        DisplayErrorMessages(Errors)

        isValid = (Errors.Count = 0)

        Return isValid

    End Function
    Public Sub AddErrorMessage(ByRef Errors As ClientList(Of cErrorMessage), _
    ByVal ErrorNumber As Integer, _
    ByVal Label As String)
        Dim msg As cErrorMessage

        ' Fills the message's {0} placeholder with Label, as ValidateSimpleSearch does by hand for
        ' 9522, then appends it to the caller's list.
        msg = WorkItem.Services.Get(Of ErrorMessageController.Interface.Services.IErrorMessageService).GetErrorMessage(ErrorNumber)
        msg.PublicErrorDc = msg.PublicErrorDc.Replace("{0}", Label)
        Errors.Add(msg)

    End Sub
    Public Sub ValidateRetrieveParticipant()
        Dim errorService As TALMEBEX.ErrorMessageController.Interface.Services.IErrorMessageService

        errorService = WorkItem.Services.Get(Of TALMEBEX.ErrorMessageController.Interface.Services.IErrorMessageService)()

        Dim errorList As TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage) = New TALMEBEX.Infrastructure.Interface.BusinessEntities.ClientList(Of cErrorMessage)

        Dim errormsg As TALMEBEX.ErrorMessageController.Interface.BusinessEntities.cErrorMessage


        ' Shows message 10039 alone, built the same way as the wildcard messages.
        errormsg = errorService.GetErrorMessage(10039)
        errorList.Add(errormsg)

        DisplayErrorMessages(errorList)

    End Sub

#Region " RetrieveParticipant Methods "
    Public Sub RetrieveParticipants()

        ' Publishes the loaded benefit family's ID under the "Set Family Search ID" topic;
        ' BenefitFamilyID needs the data module's family to be present.
        RaiseEvent LoadRetrieveParticipants(Me, New EventArgs(Of System.Guid)(BenefitFamilyID))
    End Sub

#End Region

#Region " Service Access "
    Public Function getaccessRetrieve(ByVal unitName As String, ByVal laid As Guid, ByVal clnid As Guid) As TALMEBEX.Infrastructure.Interface.IUnitAccess
        Dim sc As SecurityController.Interface.Services.ISecurityService
        ' The True argument makes the WorkItem require that the security service exists instead of
        ' returning Nothing; permission is then asked for the unit at the given agency and clinic
        ' IDs.
        sc = WorkItem.Services.Get(Of SecurityController.Interface.Services.ISecurityService)(True)
        Return sc.GetUnitPermission(unitName, laid, clnid)
    End Function
#End Region

#Region "Error Message Service Call"


    Public Function GetErrorMessage(ByVal errorNumber As String) As String


        ' The string argument is converted with CType, so non-numeric text throws an
        ' InvalidCastException before any lookup.
        Dim message As String = _errorMessageService.GetErrorMessage(CType(errorNumber, Integer)).PublicErrorDc


        ' Fills {0} in the message with the head-of-household label, "Endorser" by default; a
        ' message holding any placeholder other than {0} would make String.Format throw.
        Return String.Format(message, _sysParamHOH)

    End Function
#End Region

End Class
