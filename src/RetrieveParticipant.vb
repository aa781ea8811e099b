Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Control
Imports TALMEBEX.ClinicServices.RetrieveParticipant.Interface.BusinessEntities
Imports TALMEBEX.ErrorMessageController.Interface
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities
Imports TALMEBEX.ClinicServices.RetrieveParticipant.Interface

''' -----------------------------------------------------------------------------
''' Project	 : RetrieveParticipant
''' Class	 : RetrieveParticipant
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' This is the View Class for the RetrieveParticipant
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
<Microsoft.Practices.CompositeUI.SmartParts.SmartPart()> _
Public Class RetrieveParticipant
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Form
    Implements IRetrieveParticipant

#Region "Private variables"
    Private _presenter As RetrieveParticipantPresenter = Nothing
    Private _simpleSearchText As String
    Private _simpleSearchTag As String
    Private _blnSimpleSearch As Boolean
    Private _blnAdvancedSearch As Boolean
    Private _blnAdditionalEndorserChosen As Boolean
    'Advanced search' variables
    Dim laId As Nullable(Of Integer) = Nothing
    Dim clinicId As Nullable(Of Integer) = Nothing
    Dim lastname As String = Nothing
    Dim firstname As String = Nothing
    Dim aliasname As Boolean
    Dim dob As String = Nothing
    Dim soundex As Boolean
    Dim zipcode As String = Nothing
    Dim areacode As String = Nothing 'To pass 3 digit
    Dim phoneno As String = Nothing 'To pass 7 digit
    Dim partsketch As Boolean 'To pass if the Statewide Sketch check box has been checked.
    Dim boolvalue As Boolean 'To check is atleast one search value is available.
    Dim searchoption As String = Nothing 'To check if StateWideSketch is selected 
    Dim hasbinded As Boolean 'This variable checks if databind has been completed for the group screen before the check box for Statewideassociation is checked.
    Dim _ssnumber As String 'To store the focus of the page
    Dim _searchresult As Integer
    Dim _diplayname As String
    Private _clearclicked As Boolean = False
    Dim Asc As Boolean = False
    Dim Assignbtn As IUnitAccess
    Dim clickeditems As New ArrayList
    Private _ValidationPopupMode As Boolean = False

#End Region

#Region "Properties"
    ''' <summary>
    ''' Sets the Presenter for the view
    ''' </summary>
    ''' <value>RetrieveParticipantPresenter</value>
    ''' <remarks>
    ''' This tells the View who its associated presenter is
    ''' (If none specific is required, use the default BaseClass Presenter)
    ''' </remarks>
    <Microsoft.Practices.ObjectBuilder.CreateNew()> _
    Public WriteOnly Property Presenter() As RetrieveParticipantPresenter
        Set(ByVal value As RetrieveParticipantPresenter)
            ' ObjectBuilder creates a new presenter through the CreateNew attribute and injects it
            ' here. Setting View links it back, and this must happen before OnLoad, which calls
            ' the presenter first.
            _presenter = value
            _presenter.View = Me
        End Set
    End Property

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Constructs the RetrieveParticipant Class.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.TopLevel = False
        InitializeComponent()

    End Sub
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' All objects within this panel have been initialized from base class load event
    ''' </summary>
    ''' <param name="e">System eventargs</param>
    ''' <remarks>
    ''' This specific view sets up it first/presenter controlled load actions
    ''' </remarks>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        'special initialization
        _presenter.OnViewReady()
        ' Must run before MyBase.OnLoad raises Load, so the Old Participant ID button is hidden
        ' before the initial view is formatted.
        ShowSearchCriteria()


        ' set the first name first/last name first setting
        If _presenter.DisplayFirstNameFirst = "No" Then
            ' A setting of "No" shows the last name first, and any other value shows the first
            ' name first. This is set before any results are bound.
            Me.ParticipantNameDataGridViewTextBoxColumn.DataPropertyName = "ParticipantNameLast"
        Else
            Me.ParticipantNameDataGridViewTextBoxColumn.DataPropertyName = "ParticipantNameFirst"
        End If
        ' MyBase.OnLoad raises Load, whose handler runs FormatInitialView and checks the Simple
        ' and Family ID buttons. The tag and label are therefore already set when it returns.
        MyBase.OnLoad(e)
        grdRetrieveParticipant.SetGridStyle()

        Me.AcceptButton = btnSimpleSearch
        ' The masked box shares its position with txtSimpleSearch, so only one of the two may be
        ' visible.
        Me.txtMaskSearch.Visible = False
        Me.txtSimpleSearch.Focus()
    End Sub

    ''' <summary>
    '''This sub displays the Simple Search with the default 'Family Id'
    '''Begins a 'Family Id' only search criteria 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>For TFS #9914, Updated the search criteria format to be 'Family Id' </remarks>
    Private Sub rdoFamilyId_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFamilyId.CheckedChanged
        txtMaskSearch.Visible = False
        txtSimpleSearch.Visible = True
        ' CheckedChanged fires on uncheck as well as check, so switching buttons clears the typed
        ' text and resets the tag in both handlers. The handler for the checked button sets the
        ' final tag.
        ClearSimpleSearchVariables()
        'Tag is used to determine what the search text type is
        _simpleSearchTag = "Family ID"
        txtSimpleSearch.Focus()
        ' Family and Person IDs allow 9 characters, and Old Participant ID allows 11.
        txtSimpleSearch.MaxLength = 9
        lblSearch.Text = "Family ID"
    End Sub

    ''' <summary>
    '''This sub displays the Simple Search with the default 'Person Id'
    '''Begins a 'Person Id' only search criteria 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>For TFS #9914, Updated the search criteria format to be 'Person Id'</remarks>
    Private Sub rdoPersonId_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPersonId.CheckedChanged
        txtMaskSearch.Visible = False
        txtSimpleSearch.Visible = True
        ClearSimpleSearchVariables()
        'Tag is used to determine what the search text type is
        _simpleSearchTag = "Person ID"
        txtSimpleSearch.Focus()
        txtSimpleSearch.MaxLength = 9
        lblSearch.Text = "Person ID"
    End Sub

    ''' <summary>
    '''This sub displays the Simple Search with the default 'Old Id'
    '''Begins a 'Old Id' only search criteria 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>For TFS #9914, Updated the search criteria format to be 'Old Id' </remarks>
    Private Sub rdoOldPartId_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoOldPartId.CheckedChanged
        txtMaskSearch.Visible = False
        txtSimpleSearch.Visible = True
        ClearSimpleSearchVariables()
        'Tag is used to determine what the search text type is
        _simpleSearchTag = "Old Participant ID"
        txtSimpleSearch.Focus()
        txtSimpleSearch.MaxLength = 11
        lblSearch.Text = "Old Participant ID"
    End Sub

    ''' <summary>
    '''This sub displays the masked text box for the SSN Simple Search
    '''Begins a 'Social Security Number' only search criteria
    '''The masked textbox for 'SSN Simple Search will display in the format 000-00-0000'
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoSSN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtMaskSearch.Visible = True
        txtSimpleSearch.Visible = False
        txtMaskSearch.Text = String.Empty
        ClearSimpleSearchVariables()
        'Tag is used to determine what the search text type is
        _simpleSearchTag = "Social Security Number"
        txtMaskSearch.Focus()
        txtSimpleSearch.MaxLength = 9
        txtMaskSearch.Mask = "000-00-0000"
        lblSearch.Text = "Social Security Number"
    End Sub

    ''' <summary>
    '''This sub begins the 'Simple radio button Search' Criteria
    '''Calls the ClearAdvancedSearch method
    '''Sets the ' label text for the Simple Search
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoSimpleSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSimpleSearch.CheckedChanged
        Me.AcceptButton = btnSimpleSearch
        ' This also runs when Advanced is chosen, because Simple is unchecked then. The advanced
        ' criteria and results are therefore cleared on every switch.
        ClearAdvancedSearch()
        lblSearch.Text = _simpleSearchTag
        grpAdvancedSearch.Visible = False
        grpSimpleSearch.Visible = True
        lblSearchText.Text = "Search Results (Simple)"
        _blnSimpleSearch = True
        _blnAdvancedSearch = False
        txtSimpleSearch.Focus()
    End Sub

    ''' <summary>
    ''' This method fills the radio grid for simple search. 
    ''' it handles both the multi-city and the regular lists.
    ''' </summary>
    ''' <remarks>
    ''' Problem Report #8904 and #8518
    ''' bsRetrieveParticipant gets reset/assigned to nothing here to prevent applied sorting from ruining bindings. 
    ''' When source is reset after setting through the default view of the created modified table, one row is lost, 
    ''' so a new table has to be created and bound instead of using FilteredSimpleList.
    ''' </remarks>
    Public Sub BindSimpleSearchData() Implements IRetrieveParticipant.BindSimpleSearchData
        ' Everything is unbound before the new table is built, so a sort applied to the previous
        ' result does not carry over to this one.
        bsRetrieveParticipant.ResetBindings(True)
        bsRetrieveParticipant.DataSource = Nothing
        grdRetrieveParticipant.DataSource = Nothing
        bsRetrieveParticipant.DataMember = Nothing

        'creates the table to bind to the grid
        Dim tableNew As New DataTable
        'This is the default view of the tableNew
        Dim dv As New DataView

        If Not _presenter.SimpleSearchData Is Nothing Then
            If _presenter.SimpleSearchData.FilteredSimpleList.Count > 0 Then
                ' The first item's type defines the columns, so every item in the list has to be
                ' of that type.
                Dim prop As System.Reflection.PropertyInfo() = _presenter.SimpleSearchData.FilteredSimpleList(0).GetType.GetProperties()
                Dim colNames As New List(Of String)
                For Each propertyInfo As System.Reflection.PropertyInfo In prop
                    Dim colType As String = propertyInfo.PropertyType.Name.ToString
                    ' A Nullable(Of Int32) has Name "Nullable`1" and a FullName starting
                    ' "System.Nullable`1[[System.Int32", so it ends as "System.Int32". Nullable(Of
                    ' DateTime) ends as "System.DateTime", and any other Nullable becomes
                    ' "System.String".
                    If colType.StartsWith("Nullable`1") Then colType = "String"
                    If propertyInfo.PropertyType.FullName.StartsWith("System.Nullable`1[[System.Int32") Then
                        colType = "Int32"
                    End If
                    If propertyInfo.PropertyType.FullName.StartsWith("System.Nullable`1[[System.DateTime") Then
                        colType = "DateTime"
                    End If
                    colType = "System." & colType
                    ' Type.GetType with a bare "System." name only resolves types from the core
                    ' library, so the entity's properties need to be of such types.
                    Dim type1 As Type = Type.GetType(colType)
                    If (colType <> "System.Hashtable") Then
                        ' Columns are added in the order GetProperties returns them. colNames
                        ' keeps the same order, so getValues fills each row in step with the
                        ' columns.
                        tableNew.Columns.Add(propertyInfo.Name, type1)
                        colNames.Add(propertyInfo.Name)
                    Else
                        ' A Hashtable property gets a column of the default type instead of
                        ' System.Hashtable.
                        tableNew.Columns.Add(propertyInfo.Name)
                        colNames.Add(propertyInfo.Name)
                    End If
                Next
                For Each info As cRetParticipantSimpleSearch In _presenter.SimpleSearchData.FilteredSimpleList
                    Dim ColValues As Object() = getValues(colNames, info)
                    tableNew.Rows.Add(ColValues)
                Next
                'Sets the default view of the table to bind data to the grid view. 
                dv = tableNew.DefaultView
                ' Binding a DataView of a fresh table, rather than the entity list, lets the grid
                ' sort. The designer columns pick their data by DataPropertyName and
                ' AutoGenerateColumns is off, so extra table columns stay hidden.
                grdRetrieveParticipant.DataSource = dv
            Else
                ' An empty list has no item to read properties from, so it is bound directly and
                ' the grid shows its columns with no rows.
                grdRetrieveParticipant.DataSource = _presenter.SimpleSearchData.FilteredSimpleList
            End If
        Else
            bsRetrieveParticipant.ResetBindings(True)
            bsRetrieveParticipant.DataSource = Nothing
            grdRetrieveParticipant.DataSource = Nothing
            bsRetrieveParticipant.DataMember = Nothing
        End If

    End Sub

    ''' <summary>
    '''This sub conats the simple search button
    '''Belongs to the Simple Search Btn 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>For TFS #', which display a masked field box for the SSN search, differs from the Simple Search text box </remarks>
    Private Sub btnSimpleSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpleSearch.Click
        'TFS #9914 - added logic to select the correct text box regardless of current selection
        'TFS #8904, failed search was clearing out values from previous search
        If Not (String.IsNullOrEmpty(Me.txtSimpleSearch.Text)) Or Not (String.IsNullOrEmpty(Me.txtMaskSearch.Text)) Then
            ' The SSN tag reads the masked box, whose Text has prompts and literals removed.
            If _simpleSearchTag.Equals("Social Security Number") Then
                _simpleSearchText = txtMaskSearch.Text
            Else
                _simpleSearchText = txtSimpleSearch.Text
            End If
            _presenter.SimpleSearch(_simpleSearchTag, _simpleSearchText)


        Else
            ' An empty entry still goes to the presenter, so it can report the missing value for
            ' the current tag.
            _presenter.ValidateSimpleSearch(_simpleSearchTag, String.Empty)
        End If
    End Sub

    ''' <summary>
    '''Sets the variables for the Simple Search Radio buttons to the empty string.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearSimpleSearchVariables()
        _simpleSearchTag = String.Empty
        _simpleSearchText = String.Empty
        txtSimpleSearch.Text = _simpleSearchText
    End Sub

    ''' <summary>
    ''' This method shows only Simple Search Criteria 
    ''' </summary>
    ''' <remarks>For TFS #10199, this function merged with ClearAdvancedSearch().</remarks>
    Public Sub ClearSimpleSearch()
        txtSimpleSearch.Text = String.Empty
        'call method to clear bindingsource
        ClearBindingSource()
    End Sub

    ''' <summary>
    ''' This method shows only Advanaced Search criteria 
    ''' </summary>
    ''' <remarks>For TFS #10199, this function merged with ClearSimpleSearch().</remarks>
    Public Sub ClearAdvancedSearch()
        ClearValues()
        'call method to clear bindingsource
        ClearBindingSource()
    End Sub

    ''' <summary>
    ''' Clear method finding the binding source that is provided 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearBindingSource()
        bsRetrieveParticipant.ResetBindings(True)
        bsRetrieveParticipant.DataSource = Nothing
        grdRetrieveParticipant.DataSource = Nothing
        bsRetrieveParticipant.DataMember = Nothing
    End Sub


    ''' <summary>
    '''This sub begins the 'Advanced radio button Search' 
    '''Calls the ClearSimpleSearch method
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoAdvancedSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAdvancedSearch.CheckedChanged
        Me.AcceptButton = btnAdvancedSearch
        ClearSimpleSearch()
        grpSimpleSearch.Visible = False
        grpAdvancedSearch.Visible = True
        cboLocalAgency.Focus()
        lblSearchText.Text = "Search Results (Advanced)"
        _blnSimpleSearch = False
        _blnAdvancedSearch = True
        ' The agency and clinic lists are loaded on each switch to Advanced, not at load.
        BindLaId()
    End Sub

    ''' <summary>
    ''' Clears the bindingsource when closing to eliminate caching of sorts 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PrepareToClose() Implements IRetrieveParticipant.PrepareToClose
        ' Turning off list-changed events first keeps bsClinic_ListChanged from rebuilding the
        ' clinic combo while the sources are torn down. Assigning Nothing to a WithEvents field
        ' also detaches its Handles methods. The bind and clear methods use these fields, so this
        ' must be the last call on the view.
        If Not bsClinic Is Nothing Then
            bsClinic.RaiseListChangedEvents = False
            bsClinic = Nothing
        End If

        If Not bsLocalAgency Is Nothing Then
            bsLocalAgency.RaiseListChangedEvents = False
            bsLocalAgency = Nothing
        End If

        If Not bsRetrieveParticipant Is Nothing Then
            bsRetrieveParticipant.RaiseListChangedEvents = False
            bsRetrieveParticipant = Nothing
        End If
    End Sub

    ''' <summary>
    ''' This method fills the advanced grid
    ''' </summary>
    ''' <remarks>
    ''' Problem Report #8904 and #8518
    ''' bsRetrieveParticipant gets reset/assigned to nothing here to prevent applied sorting from ruining bindings. 
    ''' When source is reset after setting through the default view of the created modified table, one row is lost, 
    ''' so a new table has to be created and bound instead of using FilteredAdvancedSearchList.
    ''' </remarks>
    Public Sub BindAdvancedSearchData() Implements IRetrieveParticipant.BindAdvancedSearchData

        bsRetrieveParticipant.ResetBindings(True)
        bsRetrieveParticipant.DataSource = Nothing
        grdRetrieveParticipant.DataSource = Nothing
        bsRetrieveParticipant.DataMember = Nothing

        'creates the table to bind to the grid
        Dim tableNew As New DataTable
        'This is the default view of the tableNew
        Dim dv As New DataView

        If _presenter.AdvancedSearchData.FilteredAdvancedList.Count > 0 Then
            For Each info As cRetParticipantAdvSearch In _presenter.AdvancedSearchData.FilteredAdvancedList
            Next
        End If

        ' AdvancedSearchData must be set before this runs. The column building is the same as in
        ' BindSimpleSearchData.
        If _presenter.AdvancedSearchData.FilteredAdvancedList.Count > 0 Then
            Dim prop As System.Reflection.PropertyInfo() = _presenter.AdvancedSearchData.FilteredAdvancedList(0).GetType.GetProperties()
            Dim colNames As New List(Of String)
            For Each propertyInfo As System.Reflection.PropertyInfo In prop
                Dim colType As String = propertyInfo.PropertyType.Name.ToString
                If colType.StartsWith("Nullable`1") Then colType = "String"
                If propertyInfo.PropertyType.FullName.StartsWith("System.Nullable`1[[System.Int32") Then
                    colType = "Int32"
                End If
                If propertyInfo.PropertyType.FullName.StartsWith("System.Nullable`1[[System.DateTime") Then
                    colType = "DateTime"
                End If
                colType = "System." & colType
                Dim type1 As Type = Type.GetType(colType)
                If (colType <> "System.Hashtable") Then
                    tableNew.Columns.Add(propertyInfo.Name, type1)
                    colNames.Add(propertyInfo.Name)
                Else
                    tableNew.Columns.Add(propertyInfo.Name)
                    colNames.Add(propertyInfo.Name)
                End If
            Next
            For Each info As cRetParticipantAdvSearch In _presenter.AdvancedSearchData.FilteredAdvancedList
                Dim ColValues As Object() = getValues(colNames, info)
                tableNew.Rows.Add(ColValues)
            Next
            'Sets the default view of the table to bind data to the grid view. 
            dv = tableNew.DefaultView
            grdRetrieveParticipant.DataSource = dv
        Else
            grdRetrieveParticipant.DataSource = _presenter.AdvancedSearchData.FilteredAdvancedList
        End If

    End Sub
    Public Function getValues(ByVal columns As List(Of String), ByVal instance As Object) As Object()
        ' An empty column list gives an empty array.
        Dim values(columns.Count - 1) As Object
        Dim i As Int16 = 0
        For i = 0 To values.Length - 1
            ' Each value is read by property name, so every name in columns must exist on the
            ' instance's type.
            Dim value As Object = (instance.GetType().GetProperty(columns(i))).GetValue(instance, Nothing)
            values(i) = value
        Next
        Return values
    End Function

    ''' <summary>
    ''' Clears all entries in the adavance search criteria
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ClearValues()
    End Sub

    ''' <summary>
    ''' Begin the Search Criteria for the advanced search 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdvancedSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvancedSearch.Click
        _clearclicked = False
        'Holds the length of the string in a variable
        'Counts the number of "%" in the field value
        Dim firstL As Integer = InstrCount(txtFirstName.Text, "%")
        Dim LastL As Integer = InstrCount(txtLastName.Text, "%")
        'Checks for the condition if there is no "%" or only one "%" in the field
        If (firstL = 0 Or firstL = 1) Then
            'Checks for the condition if there is no "%" or only one "%" in the field
            If (LastL = 0 Or LastL = 1) Then
                'Validates for the first and last name when the soundex option is checked
                If chkSoundex.Checked Then
                    'Checks the condition if the any one of the Last name or first name has only one "%"
                    If (firstL >= 1 Or LastL >= 1) Then
                        _presenter.validateWildCardforsoundex()
                    Else
                        ClearLocalvariables()
                        _presenter.ClearAllMessages()
                        CheckValues()
                    End If
                Else
                    'Calls the method if the conditions are true
                    'This method dues not have soundex option checked
                    ClearLocalvariables()
                    _presenter.ClearAllMessages()
                    CheckValues()
                End If
            Else
                'Shows the error message which specifies "Please enter atleast three characters before or after the search character."
                _presenter.validateWildCard()
            End If
        Else
            'Shows the error message which specifies "Please enter atleast three characters before or after the search character."
            _presenter.validateWildCard()
        End If
    End Sub
    ''' <summary>
    ''' Clears the variables for the Advance Search
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearLocalvariables()
        'Advanced search' variables
        laId = Nothing
        clinicId = Nothing
        lastname = Nothing
        firstname = Nothing
        aliasname = Nothing
        dob = Nothing
        soundex = Nothing
        zipcode = Nothing
        phoneno = Nothing
        areacode = Nothing
    End Sub

    ''' <summary>
    ''' Adds the search criteria information to the Advanced Search Variables as applicable 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckValues()
        ' A fresh error list per search, so messages from an earlier attempt are not reported
        ' again.
        Dim _clientErrorMessages As New ClientList(Of cErrorMessage)
        ClearLocalvariables()
        boolvalue = False
        ' To Catch the Nullable items To binding with Nullable Properties
        If cboLocalAgency.SelectedIndex > 0 Then
            laId = Convert.ToInt32(cboLocalAgency.Text)
            boolvalue = True
        End If
        If Not (cboClinic.SelectedIndex < 0) Then
            ' The blank clinic inserted at the top by bsClinic_ListChanged is skipped by this text
            ' check, not by the index check.
            If Not String.IsNullOrEmpty(cboClinic.Text) Then
                clinicId = Convert.ToInt32(cboClinic.Text)
                boolvalue = True
            End If
        End If
        If txtLastName.Text.Length > 0 Then
            lastname = txtLastName.Text
            boolvalue = True
        End If
        If txtFirstName.Text.Length > 0 Then
            firstname = txtFirstName.Text
            boolvalue = True
        End If
        ' Alias and Soundex are always sent, but they do not count as search criteria on their
        ' own.
        aliasname = chkIncludedAliasNames.Checked
        'chkIncludedAliasNames has been clicked
        Dim dtnDOB As Nullable(Of DateTime) = dtmAdvancedSearch.NullableValue
        If dtnDOB.HasValue Then
            ' Value is a Date stored into a String, so the text follows the current culture's date
            ' format.
            dob = dtmAdvancedSearch.Value
            boolvalue = True
        End If
        soundex = chkSoundex.Checked
        ' An empty ZIP means no criterion, and exactly 5 numeric characters is a criterion.
        ' Anything else adds message 9056, so "12345" passes and "1234" fails.
        Select Case txtZipCode.Text.Trim().Length
            Case 0
            Case 5
                If IsNumeric(txtZipCode.Text) Then
                    zipcode = txtZipCode.Text
                    boolvalue = True
                Else
                    _presenter.AddErrorMessage(_clientErrorMessages, 9056, "Zip Code")
                End If
            Case Else
                _presenter.AddErrorMessage(_clientErrorMessages, 9056, "Zip Code")
        End Select
        ' TextMaskFormat drops prompts and literals, so Text holds only the typed digits. A full
        ' entry such as (555) 123-4567 gives "5551234567", split into area code "555" and number
        ' "1234567". A partial entry fails with message 9055.
        Select Case txtHomePhoneNumber.Text.Trim().Length
            Case 0
            Case 10
                If IsNumeric(txtHomePhoneNumber.Text) Then
                    areacode = txtHomePhoneNumber.Text.Substring(0, 3)
                    phoneno = txtHomePhoneNumber.Text.Substring(3, 7)
                    boolvalue = True
                Else
                    _presenter.AddErrorMessage(_clientErrorMessages, 9055, "Primary Phone Number")
                End If
            Case Else
                _presenter.AddErrorMessage(_clientErrorMessages, 9055, "Primary Phone Number")
        End Select
        partsketch = chkStatewideSketch.Checked
        If partsketch = True Then
            searchoption = "StateWideSketch"
        Else
            searchoption = "AdvancedSearch"
        End If
        ' The search runs only when no validation errors were collected and at least one criterion
        ' was set. Otherwise the form is cleared and the no-criteria message is shown.
        If _presenter.Validate(_clientErrorMessages) = True Then
            If boolvalue Then
                _presenter.AdvancedSearch(_presenter.ClinicServiceDataModule.BenefitFamily.FFFamilyID, _
                                laId, _
                                clinicId, _
                                lastname, _
                                firstname, _
                                dob, _
                                soundex, _
                                aliasname, _
                                zipcode, _
                                areacode, _
                                phoneno)
            Else
                ClearValues()
                _presenter.NoSearchCriteriaAdvancedSearch()
                cboLocalAgency.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the Instring between two string values
    ''' </summary>
    ''' <param name="StringToSearch">The string to be searched</param>
    ''' <param name="StringToFind">The string to find</param>
    ''' <returns>The number of times it has occured </returns>
    ''' <remarks></remarks>
    Private Function InstrCount(ByVal StringToSearch As String, ByVal StringToFind As String) As Integer
        Dim temCount As Integer
        If Len(StringToFind) Then
            ' Split returns one more piece than there are separators, so UBound gives the count.
            ' For example, "J%n%" splits into "J", "n" and "", which gives 2. An empty string
            ' splits to one empty piece and gives 0. An empty StringToFind leaves the count at 0.
            temCount = UBound(Split(StringToSearch, StringToFind))
        End If
        Return temCount
    End Function

    ''' <summary>
    ''' Resets the search criteria for the Advanced Search 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearValues()
        ' -1 means the combo has no items, so there is nothing to reset.
        If Me.cboLocalAgency.SelectedIndex <> -1 Then
            Me.cboLocalAgency.SelectedIndex = 0
        End If
        txtLastName.Text = String.Empty
        txtFirstName.Text = String.Empty
        chkIncludedAliasNames.Checked = False
        dtmAdvancedSearch.CanBeNull = True
        chkSoundex.Checked = False
        txtZipCode.Text = String.Empty
        txtHomePhoneNumber.Text = String.Empty
        chkStatewideSketch.Checked = False
        cboLocalAgency.Focus()
        ' Results are cleared along with the criteria.
        grdRetrieveParticipant.DataSource = Nothing
        _presenter.ClearAllMessages()
    End Sub


    ''' <summary>
    ''' Adds the list of the values to the LaId 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BindLaId() Implements IRetrieveParticipant.BindLaId
        GetLocalAgencybySecurity()
        If bsLocalAgency.Count > 0 Then
            bsClinic.DataMember = "cClinicListList"
            ' bsClinic follows the current item of bsLocalAgency through its cClinicListList
            ' member, so the clinic list changes whenever the agency selection moves.
            bsClinic.DataSource = bsLocalAgency
            cboClinic.DisplayMember = "Clinicnumberinstring"
            cboClinic.ValueMember = "ID"
            cboClinic.DataSource = bsClinic
        End If
        ' Set even when no agency was returned.
        hasbinded = True
    End Sub

    ''' <summary>
    ''' Set value for  LaId on Security level  
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetLocalAgencybySecurity()
        bsLocalAgency.DataSource = _presenter.GetallAgency
        If bsLocalAgency.Count > 0 Then
            cboLocalAgency.Refresh()
            cboLocalAgency.DataSource = bsLocalAgency
            cboLocalAgency.DisplayMember = "LANumberinstring"
            cboLocalAgency.ValueMember = "ID"


        End If
    End Sub


    ''' <summary>
    ''' Changes the Simple Search Radio button to default 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FormatInitialView()
        grpSimpleSearch.Visible = True
        grpAdvancedSearch.Visible = False
        grpAdvancedSearch.Visible = False
        rdoSimpleSearch.Checked = True
        ' Family ID is checked after Simple, so its handler sets the tag and label last.
        ' rdoSimpleSearch's handler copies _simpleSearchTag into the label before that.
        rdoFamilyId.Checked = True
        lblSearchText.Text = "Search Results (Simple)"
    End Sub
    ''' <summary>
    ''' Sets the initial position/form of the view 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RetrieveParticipant_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatInitialView()
    End Sub

    ''' <summary>
    ''' Reflects the Simple Search Tag 
    ''' </summary>
    ''' <returns>The string _simpleSearchTag</returns>
    ''' <remarks></remarks>
    Public Function SimpleSearchTag() As String Implements IRetrieveParticipant.SimpleSearchTag
        Return _simpleSearchTag
    End Function

    ''' <summary>
    ''' Enables and disables the Clinic Selection lists depending on the Local Agency Selection 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboLocalAgency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocalAgency.SelectedIndexChanged
        ' The clinic list is usable only once a real agency is selected. Index 0 is the empty
        ' agency row.
        If cboLocalAgency.SelectedIndex > 0 Then
            cboClinic.Enabled = True
        Else
            cboClinic.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds the selected participant from the list into the Participant Retrieve invention 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRetreive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetreive.Click
        Dim memberids As String = String.Empty
        ' Starting at Yes means the retrieve goes ahead without a prompt unless an additional
        ' endorser is checked.
        Dim ret As MsgBoxResult = MsgBoxResult.Yes
        'ensures that the grid is populated
        If grdRetrieveParticipant.Rows.Count > 0 Then
            ' GetSelectedRows only ever sets this flag to True, so it has to be reset before each
            ' scan.
            _blnAdditionalEndorserChosen = False
            'TFS #10208
            memberids = GetSelectedRows(grdRetrieveParticipant)

            If _blnAdditionalEndorserChosen Then
                ret = MsgBox(_presenter.GetErrorMessage(10434), MsgBoxStyle.YesNo, "Retrieve Participant - Additional " + _presenter.HOHLabel)
            End If

            ' Only a Yes answer, or no prompt at all, retrieves. No leaves the selection as it is.
            If ret = MsgBoxResult.Yes Then
                Dim staffid As Guid = _presenter.StaffPersonID

                ' No checked rows gives an empty string, which goes to the presenter's validation
                ' instead of a retrieve.
                If String.IsNullOrEmpty(memberids) Then
                    _presenter.ValidateRetrieveParticipant()
                Else
                    _presenter.ClinicServiceDataModule.RetrieveParticipants(memberids, staffid)
                    _presenter.ShowFamily()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Loops through grid for the checked values to be chosen/selected for the activities to be done
    ''' </summary>
    ''' <param name="dg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSelectedRows(ByVal dg As WICDataGridView) As String

        Dim _totalrows As Integer
        Dim memberids As String = String.Empty
        Dim listMemberID As New List(Of Integer)
        Dim familyID As String = String.Empty

        For _totalrows = 0 To dg.Rows.Count - 1
            ' Cells(0) is colCheckBox and Cells(3) is PersonIdColumn (FFMemberID), by their
            ' position in the designer's AddRange. Reordering the grid columns changes what is
            ' read here.
            Dim cellvalue As Object = dg.Rows(_totalrows).Cells(0).Value
            Dim member As Object = dg.Rows(_totalrows).Cells(3).Value
            'Checks if any of the values of the first cell are checked
            'Adds each of the value in the next cell into an arraylist one after other
            If (Not (cellvalue Is Nothing)) AndAlso cellvalue.ToString = "True" AndAlso Not (dg.Rows(_totalrows).Cells(3).Value Is Nothing) Then
                ' The cell text is converted to Integer as it is added to the List(Of Integer), so
                ' the person ID must be numeric.
                listMemberID.Add(dg.Rows(_totalrows).Cells(3).Value.ToString)
                ' The hidden ParentGuardian2In column carries the flag. One checked row with
                ' "True" is enough to make the caller ask for confirmation.
                If dg.Rows(_totalrows).Cells("ParentGuardian2In").Value.ToString() = "True" Then
                    _blnAdditionalEndorserChosen = True
                End If
            End If

        Next

        If listMemberID.Count > 0 Then
            memberids = GetMemberIDs(listMemberID)
        Else
            memberids = String.Empty
        End If
        Return memberids
    End Function

    ''' <summary>
    '''takes the list of member ids and formats them for consumption and processing
    ''' </summary>
    ''' <param name="listMemberID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetMemberIDs(ByVal listMemberID As List(Of Integer)) As String
        ' Joins the IDs with a comma and a space and no trailing separator. For example, 101, 205,
        ' 330 becomes "101, 205, 330", and a single 101 becomes "101".
        Dim _memberIDs As String = String.Empty
        For counter As Integer = 0 To listMemberID.Count - 1
            If counter = listMemberID.Count - 1 Then
                _memberIDs &= listMemberID(counter).ToString()
            Else
                _memberIDs &= listMemberID(counter).ToString() & ", "
            End If
        Next

        Return _memberIDs
    End Function

    Private Sub grdRetrieveParticipant_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRetrieveParticipant.RowEnter
        'TFS #10020 - Checkbox Selection for Retrieve Participant shows as readonly when participant has NO permissions; "Ignore Search" check box is selected.
        If e.RowIndex >= 0 Then
            ' The visible group decides which result list the row came from.
            If True = grpAdvancedSearch.Visible Then
                'advanced search
                Dim advSearch As cRetParticipantAdvSearch = Nothing
                Dim htBuilder As New Hashtable
                ' The row is matched to its entity by FFMemberID rather than by row index, because
                ' sorting reorders the grid rows.
                htBuilder.Add("FFMemberID", Me.grdRetrieveParticipant.Rows(e.RowIndex).Cells(Me.PersonIdColumn.Name).Value)
                advSearch = _presenter.AdvancedSearchData.FilteredAdvancedList.FindFirstInTheList(htBuilder)
                If Not advSearch Is Nothing Then
                    ' Participants without permissions get a read-only check box, so they cannot
                    ' be chosen for retrieval.
                    grdRetrieveParticipant.Rows(e.RowIndex).Cells(0).ReadOnly = Not advSearch.HasPermissions
                End If
            ElseIf True = grpSimpleSearch.Visible Then
                'simple search
                Dim htBuilder As New Hashtable
                htBuilder.Add("FFMemberID", Me.grdRetrieveParticipant.Rows(e.RowIndex).Cells(Me.PersonIdColumn.Name).Value)
                Dim simpleSearch As cRetParticipantSimpleSearch = Nothing
                simpleSearch = _presenter.SimpleSearchData.FilteredSimpleList.FindFirstInTheList(htBuilder)
                If Not simpleSearch Is Nothing Then
                    grdRetrieveParticipant.Rows(e.RowIndex).Cells(0).ReadOnly = Not simpleSearch.HasPermissions
                End If
            End If
        End If
    End Sub

    Private Sub grdRetrieveParticipant_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRetrieveParticipant.CellContentClick
        If e.RowIndex >= 0 AndAlso (Me.grdRetrieveParticipant.Columns(e.ColumnIndex).Name = "FamilyIdColumn" _
         Or Me.grdRetrieveParticipant.Columns(e.ColumnIndex).Name = "PersonIdColumn") Then
            'grab the personid associated with the row of the family or person id, being careful not to break when sorted
            Dim htBuilder As New Hashtable
            ' Both link columns open the popup for the row's person ID, so clicking a Family ID
            ' shows the same person as clicking the Person ID beside it.
            Dim selectedPersonID As Integer = Convert.ToInt32(Me.grdRetrieveParticipant.Rows(e.RowIndex).Cells("PersonIdColumn").Value)
            htBuilder.Add("FFMemberID", selectedPersonID)
            If rdoSimpleSearch.Checked Then
                Dim foundPerson As cRetParticipantSimpleSearch = _presenter.SimpleSearchData.FilteredSimpleList.FindFirstInTheList(htBuilder)
                _presenter.RaiseEventPopUp(foundPerson.FFMemberID.Value, False)
            Else
                Dim foundPerson As cRetParticipantAdvSearch = _presenter.AdvancedSearchData.FilteredAdvancedList.FindFirstInTheList(htBuilder)
                _presenter.RaiseEventPopUp(foundPerson.FFMemberID.Value, False)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Method to hide the Old Participant Radio button
    ''' </summary>
    ''' <remarks>
    ''' Problem Report :8111
    ''' </remarks>
    Private Sub ShowSearchCriteria()
        If (_presenter.OldPartId = "No") Then
            rdoOldPartId.Visible = False
        Else
            rdoOldPartId.Visible = True
        End If
    End Sub

    Private Sub grdRetrieveParticipant_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdRetrieveParticipant.ColumnHeaderMouseClick
        'Problem Report #8518 - add option to sort columns
        'if the row count of the grid is > 0 and the column is not the checkbox column

        If grdRetrieveParticipant.RowCount > 0 AndAlso e.ColumnIndex > 0 Then
            'for what ever column the user click, get the column name and save it to the variable "selectedColumn"
            Dim selectedColumnIndex As Integer = e.ColumnIndex
            ' Column 0 is the check box and is never sorted. A newly clicked column always sorts
            ' ascending, and clicking the same column again alternates. For example, Name gives
            ' ascending, Name again gives descending, Name a third time gives ascending, and then
            ' Category gives ascending.
            Dim selectedColumnName As String = grdRetrieveParticipant.Columns(selectedColumnIndex).DataPropertyName
            Dim changeOrderStatus As Integer
            clickeditems.Add(selectedColumnName)
            If clickeditems.Count >= 2 Then
                ' Asc is shared by all columns and only matters when the same column is clicked
                ' twice in a row.
                If clickeditems(clickeditems.Count - 2).ToString <> selectedColumnName Then
                    changeOrderStatus = 0
                ElseIf Asc = False Then
                    changeOrderStatus = 0
                Else
                    changeOrderStatus = 1
                End If
            Else
                changeOrderStatus = 0
            End If

            If changeOrderStatus = 0 Then
                grdRetrieveParticipant.Sort(grdRetrieveParticipant.Columns(selectedColumnIndex), System.ComponentModel.ListSortDirection.Ascending)
                Asc = True
            Else
                grdRetrieveParticipant.Sort(grdRetrieveParticipant.Columns(selectedColumnIndex), System.ComponentModel.ListSortDirection.Descending)
                Asc = False
            End If
            grdRetrieveParticipant.Refresh()
        End If
    End Sub


#End Region

    Public Sub SetCursor(ByVal theCursor As System.Windows.Forms.Cursor) Implements IRetrieveParticipant.SetCursor
        Me.Cursor = theCursor
    End Sub

    ''' <summary>
    ''' cursor goes to the code text box on shown
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        'added for title 2000 changes to set focus to the proper control upon load
        Me.txtSimpleSearch.Focus()
        Dim Assignbtn As IUnitAccess
        ' Retrieve is enabled from the edit right of the "IN Family" unit. With no access entry
        ' the button keeps its current state. This runs after OnLoad.
        Assignbtn = _presenter.GetAccess("IN Family")
        If Not Assignbtn Is Nothing Then
            Me.btnRetreive.Enabled = Assignbtn.CanEdit
        End If

    End Sub


    Protected Overrides Sub MakeReadOnly(ByVal value As Boolean) Implements IRetrieveParticipant.MakeReadOnly

        rdoAdvancedSearch.Enabled = Not (value)
        rdoFamilyId.Enabled = Not (value)
        rdoOldPartId.Enabled = Not (value)
        rdoPersonId.Enabled = Not (value)
        rdoSimpleSearch.Enabled = Not (value)
        btnAdvancedSearch.Enabled = Not (value)
        btnClear.Enabled = Not (value)
        btnRetreive.Enabled = Not (value)
        btnSimpleSearch.Enabled = Not (value)
        grdRetrieveParticipant.Enabled = Not (value)

    End Sub

    ''' <summary>
    ''' The position of blank row changes on filter. This will set the position of blank row at first for this combobox
    ''' for retrieve participant panel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bsClinic_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles bsClinic.ListChanged
        ' Every change of the clinic list is rebuilt with an empty cClinicList first, so index 0
        ' is the blank choice, and an agency without clinics leaves only that choice. Before the
        ' binding is set the list holds no clinics' type and is left alone. The combo is bound to
        ' this copy, not to bsClinic.
        If Not bsClinic Is Nothing AndAlso TypeOf bsClinic.List Is IEnumerable(Of cClinicList) Then
            Dim clinicList As New List(Of cClinicList)
            clinicList.Add(New cClinicList)
            clinicList.AddRange(bsClinic.List)
            cboClinic.DataSource = clinicList
        End If
    End Sub

    ''' <summary>
    ''' Show error message, if zip code entered is less than 5 digit
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtZipCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtZipCode.Validating
        ' This is only checked in popup mode. OK keeps focus in the field through Cancel, while
        ' Cancel clears the entry and lets focus leave.
        If _ValidationPopupMode = True Then
            Dim strZipCode As String = txtZipCode.Text.Trim()
            Select Case strZipCode.Length
                Case 0
                Case 5
                Case Else
                    Dim result As Windows.Forms.DialogResult
                    result = MessageBox.Show("Zip Code must be a 5 digit number", "Invalid Zip Code", Windows.Forms.MessageBoxButtons.OKCancel, Windows.Forms.MessageBoxIcon.Error)
                    If result = Windows.Forms.DialogResult.OK Then
                        e.Cancel = True
                    Else
                        txtZipCode.Text = ""
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Show error messaage, if Phone number entered is less than 10 digits
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtHomePhoneNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHomePhoneNumber.Validating
        If _ValidationPopupMode = True Then
            ' The length counts digits only, because the mask strips prompts and literals.
            Dim strPhoneNumber As String = txtHomePhoneNumber.Text.Trim()
            Select Case strPhoneNumber.Length
                Case 0
                Case 10
                Case Else
                    Dim result As Windows.Forms.DialogResult
                    result = MessageBox.Show("Primary Phone Number must be a 10 digit number", "Invalid Phone Number", Windows.Forms.MessageBoxButtons.OKCancel, Windows.Forms.MessageBoxIcon.Error)
                    If result = Windows.Forms.DialogResult.OK Then
                        e.Cancel = True
                    Else
                        txtHomePhoneNumber.Text = ""
                    End If
            End Select
        End If
    End Sub

End Class
