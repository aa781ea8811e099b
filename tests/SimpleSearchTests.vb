''' <summary>
''' These tests drive a Panel through SimpleSearch, passing a radio-button name and the entered
''' text, then read back grid columns by name and the displayed messages. Each test creates its own
''' Panel inside Using, so no state carries over between tests.
''' </summary>
Public Class SimpleSearchTests

    <Fact>
    Public Sub Family_id_lists_the_family_with_descriptions()
        Using panel As New Panel()
            panel.SimpleSearch("rdoFamilyId", "1002")

            Assert.Equal({"100201", "100202", "100203"}, panel.Column("FFMemberID"))
            Assert.Equal({"Smith, Anna", "Smith, Jacob", "Smith, Ella"}, panel.Column("ParticipantNameLast"))
            Assert.Equal({"Woman", "Child", "Infant"}, panel.Column("Category"))
            Assert.Equal({"Active", "Active", "Pending"}, panel.Column("WICStatusCode"))
            ' Clinic ID and phone are checked only on the first row.
            Assert.Equal("12-3", panel.Column("LAIDClinicID")(0))
            Assert.Equal("(512) 555-0202", panel.Column("FormattedPhoneNumber")(0))
            Assert.Empty(panel.Messages())
        End Using
    End Sub

    <Fact>
    Public Sub Person_id_finds_one_participant_and_hides_a_do_not_call_phone()
        Using panel As New Panel()
            panel.SimpleSearch("rdoPersonId", "100401")

            Assert.Equal({"100401"}, panel.Column("FFMemberID"))
            Assert.Equal({"34-2"}, panel.Column("LAIDClinicID"))
            Assert.Equal({""}, panel.Column("FormattedPhoneNumber"))
        End Using
    End Sub

    <Fact>
    Public Sub Old_participant_id_finds_one_participant()
        Using panel As New Panel()
            ' The old participant ID returns member 100201, the same row the family 1002 search
            ' lists first.
            panel.SimpleSearch("rdoOldPartId", "20190000201")

            Assert.Equal({"100201"}, panel.Column("FFMemberID"))
        End Using
    End Sub

    <Theory>
    <InlineData("rdoFamilyId", "", 9030, 3)>
    <InlineData("rdoFamilyId", "1001", 10063, 0)>
    <InlineData("rdoPersonId", "100102", 10063, 0)>
    <InlineData("rdoFamilyId", "9999", 9032, 0)>
    Public Sub Search_rules_give_their_message(ByVal radioName As String, ByVal text As String, ByVal number As Integer, ByVal rowsLeft As Integer)
        Using panel As New Panel()
            ' Family 1002 is loaded first, giving three rows, so rowsLeft shows whether a rule
            ' keeps the earlier results (3 for empty text) or clears the grid (0).
            panel.SimpleSearch("rdoFamilyId", "1002")
            panel.SimpleSearch(radioName, text)

            ' Exactly one message is expected, the panel's text for that number.
            Assert.Equal({panel.Message(number)}, panel.Messages())
            Assert.Equal(rowsLeft, panel.Grid.Rows.Count)
        End Using
    End Sub

    <Theory>
    <InlineData("rdoFamilyId", "Family ID ", "1234567890")>
    <InlineData("rdoPersonId", "Person ID ", "1234567890")>
    <InlineData("rdoFamilyId", "Family ID ", "12A")>
    <InlineData("rdoPersonId", "Person ID ", "X7")>
    Public Sub More_than_nine_digits_or_a_pasted_non_number_gives_9522_with_the_field(ByVal radioName As String, ByVal label As String, ByVal text As String)
        Using panel As New Panel()
            panel.SimpleSearch(radioName, text)

            ' The message's {0} placeholder is filled with the field label, trailing space
            ' included, e.g. "Family ID ".
            Assert.Equal({panel.Message(9522).Replace("{0}", label)}, panel.Messages())
            ' With no earlier search, zero rows confirms the rejected input returned nothing.
            Assert.Equal(0, panel.Grid.Rows.Count)
        End Using
    End Sub

End Class
