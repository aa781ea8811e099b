''' <summary>
''' These tests check the panel as it first opens: the default search kind, and how two system
''' parameters and the edit permission in the data decide what is visible, bound or enabled. Each
''' theory row changes the fresh data through Panel's constructor hook before the shell is built.
''' </summary>
Public Class OpenPanelTests

    <Fact>
    Public Sub Opens_with_simple_search_by_family_id()
        ' By default the simple search is by family ID; the label and the view's SimpleSearchTag
        ' must both read Family ID.
        Using panel As New Panel()
            Assert.True(panel.Find(Of RadioButton)("rdoSimpleSearch").Checked)
            Assert.True(panel.Find(Of RadioButton)("rdoFamilyId").Checked)
            Assert.Equal("Family ID", panel.Find(Of Label)("lblSearch").Text)
            Assert.Equal("Family ID", panel.Shell.View.SimpleSearchTag())
            Assert.True(panel.Find(Of GroupBox)("grpSimpleSearch").Visible)
            Assert.False(panel.Find(Of GroupBox)("grpAdvancedSearch").Visible)
        End Using
    End Sub

    <Theory>
    <InlineData("No", False)>
    <InlineData("Yes", True)>
    Public Sub Old_participant_id_shows_by_its_parameter(ByVal parameter As String, ByVal shown As Boolean)
        ' The character attribute decides visibility: No hides the old participant ID radio and
        ' Yes shows it.
        Using panel As New Panel(Sub(data) Panel.SetParameter(data, "ClinicServices.ShowOldParticipantID", parameter))
            Assert.Equal(shown, panel.Find(Of RadioButton)("rdoOldPartId").Visible)
        End Using
    End Sub

    <Theory>
    <InlineData("No", "ParticipantNameLast")>
    <InlineData("Yes", "ParticipantNameFirst")>
    Public Sub Name_column_follows_display_first_name_first(ByVal parameter As String, ByVal boundTo As String)
        Using panel As New Panel(Sub(data) Panel.SetParameter(data, "ClinicServices.DisplayFirstNameFirst", parameter))
            ' The name column's bound property switches between the last-name-first and
            ' first-name-first forms.
            Assert.Equal(boundTo, panel.Grid.Columns("ParticipantNameDataGridViewTextBoxColumn").DataPropertyName)
        End Using
    End Sub

    <Theory>
    <InlineData("true")>
    <InlineData("false")>
    Public Sub Retrieve_follows_the_in_family_edit_right(ByVal canEdit As String)
        ' Single requires the data to hold exactly one permission element; the security stub reads
        ' canEdit with CBool.
        Using panel As New Panel(Sub(data) data.<permissions>.<permission>.Single().@canEdit = canEdit)
            Assert.Equal(CBool(canEdit), panel.Find(Of Button)("btnRetreive").Enabled)
        End Using
    End Sub

End Class
