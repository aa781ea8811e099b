Imports TALMEBEX.Shell

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The Retrieve Participant panel as the start opens it: the shell's own composition, on a
''' fresh copy of the data file that a test may change first.
''' </summary>
Friend Class Panel
    Implements IDisposable

    ''' <summary>
    ''' Each Panel loads its own copy of the data file, so a change one test makes to Data never
    ''' reaches another test; the field is filled before the constructor body runs, so changeData
    ''' already has the file to edit.
    ''' </summary>
    Public ReadOnly Data As XElement = XElement.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ClinicData.xml"))
    Public ReadOnly Shell As ShellForm

    ''' <summary>
    ''' A test changes the data only through changeData, before the shell exists.
    ''' </summary>
    Public Sub New(Optional ByVal changeData As Action(Of XElement) = Nothing)
        If changeData IsNot Nothing Then changeData(Data)
        ' The shell is built only after the data has been changed, so every service it composes
        ' sees the changed copy; LoginService, for one, takes its login element once, in its
        ' constructor.
        Shell = New ShellForm(Data)
        Shell.Show()
        ' DoEvents lets the messages queued by showing the window run before a test reads any
        ' control.
        Application.DoEvents()
    End Sub

    Public Shared Sub SetParameter(ByVal data As XElement, ByVal name As String, ByVal value As String)
        ' Single throws unless exactly one parameter has that name, so a misspelt name fails the
        ' setup rather than changing nothing; the value goes into the character attribute.
        data.<parameters>.<parameter>.Single(Function(p) p.@name = name).@character = value
    End Sub

    Public Function Find(Of T As Control)(ByVal name As String) As T
        ' Controls.Find with True searches the shell's whole control tree, the hosted view
        ' included; Single throws when the name is missing or used twice, and DirectCast throws
        ' when the control is of another type.
        Return DirectCast(Shell.Controls.Find(name, True).Single(), T)
    End Function

    Public Sub Click(ByVal name As String)
        Find(Of Button)(name).PerformClick()
        Application.DoEvents()
    End Sub

    Public Sub Choose(ByVal radioName As String)
        ' Setting Checked raises CheckedChanged as a user's click would, so the view's handlers
        ' run; if the radio is already checked, nothing fires.
        Find(Of RadioButton)(radioName).Checked = True
        Application.DoEvents()
    End Sub

    Public Sub SimpleSearch(ByVal radioName As String, ByVal text As String)
        ' The radio is chosen before the text is typed, as on screen; the switching test shows
        ' that choosing a search kind can empty search fields.
        Choose(radioName)
        Find(Of TextBox)("txtSimpleSearch").Text = text
        Click("btnSimpleSearch")
    End Sub

    Public Sub AdvancedSearch(Optional ByVal lastName As String = "", Optional ByVal firstName As String = "", Optional ByVal soundex As Boolean = False,
                              Optional ByVal aliasNames As Boolean = False, Optional ByVal zipCode As String = "", Optional ByVal phone As String = "")
        ' Every field is written, defaults included, so each call replaces all criteria left by
        ' the last call; the agency, clinic and date are not touched here and keep what a test
        ' set.
        Choose("rdoAdvancedSearch")
        Find(Of TextBox)("txtLastName").Text = lastName
        Find(Of TextBox)("txtFirstName").Text = firstName
        Find(Of CheckBox)("chkSoundex").Checked = soundex
        Find(Of CheckBox)("chkIncludedAliasNames").Checked = aliasNames
        Find(Of TextBox)("txtZipCode").Text = zipCode
        Find(Of MaskedTextBox)("txtHomePhoneNumber").Text = phone
        Click("btnAdvancedSearch")
    End Sub

    Public ReadOnly Property Grid As DataGridView
        Get
            Return Find(Of DataGridView)("grdRetrieveParticipant")
        End Get
    End Property

    ''' <summary>The grid's values, top to bottom, in the column bound to the named property.</summary>
    Public Function Column(ByVal dataPropertyName As String) As String()
        ' Columns are found by the property they are bound to, not by header or position; Single
        ' throws unless exactly one column is bound to it.
        Dim index As Integer = Grid.Columns.Cast(Of DataGridViewColumn)().Single(Function(c) c.DataPropertyName = dataPropertyName).Index
        ' Convert.ToString gives an empty string for a cell holding Nothing.
        Return Grid.Rows.Cast(Of DataGridViewRow)().Select(Function(row) Convert.ToString(row.Cells(index).Value)).ToArray()
    End Function

    ''' <summary>Calls one of the grid's protected On... methods, as a mouse click on it would.</summary>
    Public Sub RaiseGridEvent(ByVal method As String, ByVal e As EventArgs)
        ' DataGridView's On... methods are protected, so they are reached through reflection; a
        ' wrong method name leaves GetMethod with Nothing and the Invoke call then fails.
        GetType(DataGridView).GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Grid, New Object() {e})
        Application.DoEvents()
    End Sub

    Public Function Messages() As String()
        Return Find(Of ListBox)("lstMessages").Items.Cast(Of String)().ToArray()
    End Function

    Public Function Requests() As String()
        ' lstRequests belongs to the shell, where its handlers record the presenter's published
        ' events; Find reaches it because it searches the shell.
        Return Find(Of ListBox)("lstRequests").Items.Cast(Of String)().ToArray()
    End Function

    Public Function Message(ByVal number As Integer) As String
        ' The number is turned into text with CStr so that it matches the number attribute as
        ' written; Single throws when the data holds no such message.
        Return Data.<messages>.<message>.Single(Function(m) m.@number = CStr(number)).Value
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing the shell also disposes its child controls, the hosted view among them.
        Shell.Dispose()
    End Sub

End Class
