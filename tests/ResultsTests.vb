Imports TALMEBEX.ClinicServices.RetrieveParticipant

''' <summary>
''' Each test checks what the panel does with a filled grid: sorting, edit rights, links, Retrieve,
''' Save, Close, and the view's and presenter's public calls.
''' </summary>
Public Class ResultsTests

    <Fact>
    Public Sub Column_header_sorts_ascending_then_descending()
        Using panel As New Panel()
            panel.SimpleSearch("rdoFamilyId", "1002")
            ' The grid's own automatic sort would hide the view's rule, so only the view sorts here.
            For Each column As DataGridViewColumn In panel.Grid.Columns
                column.SortMode = DataGridViewColumnSortMode.Programmatic
            Next
            ' Column 4 and row -1 address the header of the name column by position, so moving
            ' that column breaks this test.
            Dim nameHeaderClick As New DataGridViewCellMouseEventArgs(4, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

            panel.RaiseGridEvent("OnColumnHeaderMouseClick", nameHeaderClick)
            Assert.Equal({"Smith, Anna", "Smith, Ella", "Smith, Jacob"}, panel.Column("ParticipantNameLast"))

            ' A second click on the same header reverses the order.
            panel.RaiseGridEvent("OnColumnHeaderMouseClick", nameHeaderClick)
            Assert.Equal({"Smith, Jacob", "Smith, Ella", "Smith, Anna"}, panel.Column("ParticipantNameLast"))
        End Using
    End Sub

    <Theory>
    <InlineData("true", False)>
    <InlineData("false", True)>
    Public Sub Check_box_is_read_only_without_the_edit_right(ByVal canEdit As String, ByVal isReadOnly As Boolean)
        ' Only the single permission in the data changes, so the same search runs with and without
        ' the in-family edit right.
        Using panel As New Panel(Sub(data) data.<permissions>.<permission>.Single().@canEdit = canEdit)
            panel.AdvancedSearch(lastName:="Johnson")
            ' Moving the current cell onto row 1 gives the view its chance to set that row's
            ' check-box cell, column 0, read-only.
            panel.Grid.CurrentCell = panel.Grid.Rows(1).Cells(2)

            Assert.Equal(isReadOnly, panel.Grid.Rows(1).Cells(0).ReadOnly)
        End Using
    End Sub

    <Fact>
    Public Sub Family_and_person_links_ask_for_the_participant_sketch()
        Using panel As New Panel()
            panel.SimpleSearch("rdoFamilyId", "1002")

            ' The family link is clicked on row 2 and the person link on row 0; the expected
            ' requests show that each reports its own row's person, 100203 and then 100201.
            panel.RaiseGridEvent("OnCellContentClick", New DataGridViewCellEventArgs(panel.Grid.Columns("FamilyIdColumn").Index, 2))
            panel.RaiseGridEvent("OnCellContentClick", New DataGridViewCellEventArgs(panel.Grid.Columns("PersonIdColumn").Index, 0))

            Assert.Equal({"Participant sketch asked for: person 100203 (walk-in transfer False)",
                          "Participant sketch asked for: person 100201 (walk-in transfer False)"}, panel.Requests())
        End Using
    End Sub

    <Fact>
    Public Sub Retrieve_adds_the_checked_participants_and_shows_the_family()
        Using panel As New Panel()
            panel.SimpleSearch("rdoFamilyId", "1002")
            ' The check boxes are set directly; rows 0 and 2 are 100201 and 100203, as the link
            ' test shows.
            panel.Grid.Rows(0).Cells(0).Value = True
            panel.Grid.Rows(2).Cells(0).Value = True

            panel.Click("btnRetreive")

            ' The current family 1001 now lists the two checked members after its own 100101 and
            ' 100102, and node selection is published after the intake.
            Assert.Equal({"Family intake: family 1001, members 100101, 100102, 100201, 100203", "Family node selected"}, panel.Requests())
        End Using
    End Sub

    <Fact>
    Public Sub Retrieve_with_nothing_checked_gives_10039()
        Using panel As New Panel()
            panel.SimpleSearch("rdoFamilyId", "1002")

            ' With no row checked, Retrieve shows only message 10039 and publishes nothing.
            panel.Click("btnRetreive")

            Assert.Equal({panel.Message(10039)}, panel.Messages())
            Assert.Empty(panel.Requests())
        End Using
    End Sub

    <Fact>
    Public Sub Save_moves_the_retrieved_participants_into_the_family()
        Using panel As New Panel()
            panel.SimpleSearch("rdoFamilyId", "1002")
            panel.Grid.Rows(0).Cells(0).Value = True
            panel.Click("btnRetreive")

            panel.Click("btnSave")
            ' After Save, the same search no longer finds 100201, so that member has left family
            ' 1002.
            panel.SimpleSearch("rdoFamilyId", "1002")

            Assert.Equal({"100202", "100203"}, panel.Column("FFMemberID"))
            ' StartsWith is used because the end of the report holds Save's return value, which
            ' this test does not fix.
            Assert.StartsWith("Saved family 1001, members 100101, 100102, 100201;", panel.Requests().Last())
        End Using
    End Sub

    <Fact>
    Public Sub Close_prepares_the_view_to_close()
        Using panel As New Panel()
            Dim view As RetrieveParticipant = panel.Shell.View

            ' Close goes through the shell's OnFormClosing, which calls the presenter's
            ' OnCloseView before the window closes.
            panel.Click("btnClose")

            ' The binding source is a non-public property, read through reflection; it must be
            ' Nothing once the view has been prepared to close.
            Assert.Null(GetType(RetrieveParticipant).GetProperty("bsRetrieveParticipant", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(view))
        End Using
    End Sub

    <Fact>
    Public Sub View_public_calls_lock_the_panel_and_tell_the_tag()
        Using panel As New Panel()
            Dim view As IRetrieveParticipant = panel.Shell.View
            Dim locked As String() = {"btnSimpleSearch", "btnRetreive", "rdoAdvancedSearch", "rdoPersonId", "grdRetrieveParticipant"}

            ' MakeReadOnly(True) must disable each listed control, and MakeReadOnly(False) must
            ' enable each one again.
            view.MakeReadOnly(True)
            Assert.All(locked, Sub(name) Assert.False(panel.Find(Of Control)(name).Enabled))
            view.MakeReadOnly(False)
            Assert.All(locked, Sub(name) Assert.True(panel.Find(Of Control)(name).Enabled))

            ' SimpleSearchTag follows whichever simple-search radio is checked.
            panel.Choose("rdoPersonId")
            Assert.Equal("Person ID", view.SimpleSearchTag())
        End Using
    End Sub

    <Fact>
    Public Sub Presenter_public_calls_answer_from_the_services()
        Using panel As New Panel()
            Dim presenter As RetrieveParticipantPresenter = panel.Shell.Presenter
            Dim agency As New Guid("a0000000-0000-0000-0000-000000000012")

            ' RetrieveParticipants publishes LoadRetrieveParticipants carrying the current
            ' family's ID.
            presenter.RetrieveParticipants()
            Assert.Equal({"Family search ID set: f0000000-0000-0000-0000-000000001001"}, panel.Requests())
            ' The same agency with two clinics: the first has a permission that allows editing,
            ' and the second has no permission, so the security stub gives Nothing.
            Assert.True(presenter.getaccessRetrieve("IN Family", agency, New Guid("c0000000-0000-0000-0000-000000001203")).CanEdit)
            Assert.Null(presenter.getaccessRetrieve("IN Family", agency, New Guid("c0000000-0000-0000-0000-000000001201")))
            Assert.Equal({"", "12", "34"}, presenter.GetallAgency.Select(Function(a) a.LANumberinstring))
            ' Unlike GetallAgency, the login user's list holds only the blank entry and agency 12.
            Assert.Equal({"", "12"}, presenter.LoginAgencyNow.Select(Function(a) a.LANumberinstring))
            Assert.Equal("3", presenter.LoginClinicNow.Clinicnumberinstring)
        End Using
    End Sub

    <Theory>
    <InlineData("Parent/Guardian", "Parent/Guardian")>
    <InlineData("", "Endorser")>
    Public Sub Error_message_carries_the_head_of_household_label(ByVal dataLabel As String, ByVal shown As String)
        ' An empty label in the data makes the message use Endorser; any other label is used as
        ' given.
        Using panel As New Panel(Sub(data) data.<currentFamily>.Single().@headOfHouseholdLabel = dataLabel)
            ' The presenter takes the message number as text, and the expected message is the
            ' data's message 10434 with its placeholder filled.
            Assert.Equal(panel.Message(10434).Replace("{0}", shown), panel.Shell.Presenter.GetErrorMessage("10434"))
        End Using
    End Sub

End Class
