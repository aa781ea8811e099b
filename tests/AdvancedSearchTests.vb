Imports TALMEBEX.Infrastructure.Control

''' <summary>
''' Each test drives the advanced search through the real panel and checks the grid rows and
''' messages against the fresh data file.
''' </summary>
Public Class AdvancedSearchTests

    <Fact>
    Public Sub Switching_clears_the_other_search_and_loads_the_agencies()
        Using panel As New Panel()
            ' A simple search first fills the grid and the simple text box, so the switch that
            ' follows has something to clear.
            panel.SimpleSearch("rdoFamilyId", "1002")
            panel.Choose("rdoAdvancedSearch")

            Assert.Equal(0, panel.Grid.Rows.Count)
            Assert.Equal("", panel.Find(Of TextBox)("txtSimpleSearch").Text)
            ' Items are objects read late-bound; the leading empty number is the blank agency
            ' entry, and 12 and 34 are the agencies in the data.
            Assert.Equal({"", "12", "34"}, panel.Find(Of ComboBox)("cboLocalAgency").Items.Cast(Of Object)().Select(Function(a) a.LANumberinstring))
            ' The clinic box stays disabled while the blank agency is selected.
            Assert.False(panel.Find(Of ComboBox)("cboClinic").Enabled)

            panel.AdvancedSearch(lastName:="Lop%")
            ' The switch back to simple search must clear the advanced criteria as well as the
            ' grid.
            panel.Choose("rdoSimpleSearch")

            Assert.Equal(0, panel.Grid.Rows.Count)
            Assert.Equal("", panel.Find(Of TextBox)("txtLastName").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Choosing_an_agency_fills_and_enables_its_clinics()
        Using panel As New Panel()
            panel.Choose("rdoAdvancedSearch")
            Dim agency As ComboBox = panel.Find(Of ComboBox)("cboLocalAgency")
            Dim clinic As ComboBox = panel.Find(Of ComboBox)("cboClinic")

            ' Index 1 is agency 12, since index 0 is the blank entry; its clinic list also starts
            ' with a blank entry, followed by clinics 1 and 3.
            agency.SelectedIndex = 1
            Assert.True(clinic.Enabled)
            Assert.Equal({"", "1", "3"}, clinic.Items.Cast(Of Object)().Select(Function(c) c.Clinicnumberinstring))

            clinic.SelectedIndex = 1
            ' Going back to the blank agency disables the clinic box and empties its text, even
            ' with clinic 1 selected.
            agency.SelectedIndex = 0
            Assert.False(clinic.Enabled)
            Assert.Equal("", clinic.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Last_name_with_wildcard_finds_matches_outside_the_current_family()
        Using panel As New Panel()
            ' AdvancedSearch chooses the advanced radio itself, so no Choose call is needed; %
            ' acts as a wildcard.
            panel.AdvancedSearch(lastName:="lop%")

            Assert.Equal({"100701"}, panel.Column("FFMemberID"))
            Assert.Equal({"Woman"}, panel.Column("Category"))
            Assert.Equal({"Active"}, panel.Column("WICStatusCode"))
            ' 12-1 pairs agency number 12 with its clinic 1, the same numbers the agency test
            ' lists.
            Assert.Equal({"12-1"}, panel.Column("LAIDClinicID"))
        End Using
    End Sub

    <Fact>
    Public Sub Agency_and_clinic_narrow_the_search()
        Using panel As New Panel()
            panel.Choose("rdoAdvancedSearch")
            ' Index 2 is agency 34; clinic index 1 is its first real clinic after the blank entry.
            panel.Find(Of ComboBox)("cboLocalAgency").SelectedIndex = 2
            panel.Find(Of ComboBox)("cboClinic").SelectedIndex = 1
            ' The text criteria are all blank here, yet the search runs and does not give the
            ' all-blank message checked in the rules theory, so agency and clinic count as
            ' criteria.
            panel.AdvancedSearch()

            Assert.Equal({"100401", "100402"}, panel.Column("FFMemberID"))
        End Using
    End Sub

    <Fact>
    Public Sub Date_of_birth_alone_finds_its_participant()
        Using panel As New Panel()
            panel.Choose("rdoAdvancedSearch")
            panel.Find(Of WICDateTimePicker)("dtmAdvancedSearch").Value = New Date(2019, 12, 12)
            panel.AdvancedSearch()

            Assert.Equal({"100402"}, panel.Column("FFMemberID"))
        End Using
    End Sub

    <Fact>
    Public Sub Clear_empties_criteria_results_and_messages()
        Using panel As New Panel()
            panel.Choose("rdoAdvancedSearch")
            panel.Find(Of ComboBox)("cboLocalAgency").SelectedIndex = 2
            panel.Find(Of ComboBox)("cboClinic").SelectedIndex = 1
            panel.Find(Of WICDateTimePicker)("dtmAdvancedSearch").Value = New Date(2019, 12, 12)
            ' The first search sets every criterion at once and must narrow to one participant.
            panel.AdvancedSearch(lastName:="Johnson", firstName:="Noah", aliasNames:=True, zipCode:="73301", phone:="7375550404")
            Assert.Equal({"100402"}, panel.Column("FFMemberID"))
            ' The second call blanks the names and phone but sets a three-digit zip, which leaves
            ' a message in the list, so Clear has a message to remove.
            panel.AdvancedSearch(zipCode:="123")

            panel.Click("btnClear")

            Assert.Equal(0, panel.Find(Of ComboBox)("cboLocalAgency").SelectedIndex)
            Assert.Equal("", panel.Find(Of ComboBox)("cboClinic").Text)
            ' The four texts are joined, so the assertion holds only when all four are empty.
            Assert.Equal("", panel.Find(Of TextBox)("txtLastName").Text & panel.Find(Of TextBox)("txtFirstName").Text & panel.Find(Of TextBox)("txtZipCode").Text & panel.Find(Of MaskedTextBox)("txtHomePhoneNumber").Text)
            Assert.False(panel.Find(Of CheckBox)("chkIncludedAliasNames").Checked)
            ' After Clear the date picker holds no date, not merely a default one.
            Assert.Null(panel.Find(Of WICDateTimePicker)("dtmAdvancedSearch").NullableValue)
            Assert.Equal(0, panel.Grid.Rows.Count)
            Assert.Empty(panel.Messages())
        End Using
    End Sub

    ''' <summary>
    ''' In each row the expected member IDs are joined with spaces, and an empty string means no
    ''' rows: Jonson matches only with soundex on, and Reyes only with alias names on.
    ''' </summary>
    <Theory>
    <InlineData("Jonson", False, False, "")>
    <InlineData("Jonson", True, False, "100401 100402")>
    <InlineData("Reyes", False, False, "")>
    <InlineData("Reyes", False, True, "100301")>
    Public Sub Soundex_and_alias_names_widen_the_name_match(ByVal lastName As String, ByVal soundex As Boolean, ByVal aliasNames As Boolean, ByVal found As String)
        Using panel As New Panel()
            panel.AdvancedSearch(lastName:=lastName, soundex:=soundex, aliasNames:=aliasNames)

            Assert.Equal(found, String.Join(" ", panel.Column("FFMemberID")))
        End Using
    End Sub

    <Fact>
    Public Sub Zip_with_phone_finds_that_household()
        Using panel As New Panel()
            panel.AdvancedSearch(zipCode:="73344", phone:="7375550606")

            Assert.Equal({"100601", "100602"}, panel.Column("FFMemberID"))
        End Using
    End Sub

    <Theory>
    <InlineData("J%o%", "", False, "", "", 9037, "")>
    <InlineData("", "A%n%", False, "", "", 9037, "")>
    <InlineData("Sm%", "", True, "", "", 9038, "")>
    <InlineData("", "", False, "123", "", 9056, "Zip Code")>
    <InlineData("", "", False, "", "555", 9055, "Primary Phone Number")>
    <InlineData("", "", False, "", "", 9030, "")>
    <InlineData("Smith", "", False, "", "", 9029, "")>
    <InlineData("Nobody", "", False, "", "", 9032, "")>
    Public Sub Search_rules_give_their_message(ByVal lastName As String, ByVal firstName As String, ByVal soundex As Boolean,
                                               ByVal zipCode As String, ByVal phone As String, ByVal number As Integer, ByVal label As String)
        Using panel As New Panel()
            ' The arguments are positional: last name, first name, soundex, alias names off, zip,
            ' phone.
            panel.AdvancedSearch(lastName, firstName, soundex, False, zipCode, phone)

            ' An array of one means exactly that message and no other; rows with an empty label
            ' still pass through Replace unchanged wherever the text has no placeholder.
            Assert.Equal({panel.Message(number).Replace("{0}", label)}, panel.Messages())
        End Using
    End Sub

End Class
