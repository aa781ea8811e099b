' Stand-in for the clinic web service and its proxy: the business objects it returns, and a
' replacement that searches the participants of the data file. Not the real service.
Imports TALMEBEX.Services.ClinicServices.BusinessObjects

Namespace TALMEBEX.Services.ClinicServices.BusinessObjects

    ''' <summary>One participant as the clinic web service returns it.</summary>
    Public Class RetParticipant
        Public Property FFFamilyID As Integer?
        Public Property FFMemberID As Integer?
        Public Property FFAgencyID As Integer?
        Public Property FFClinicID As Integer?
        Public Property ResultCount As Integer?
        Public Property ParticipantNameFirst As String
        Public Property ParticipantNameLast As String
        Public Property ParticipantTypeCd As String
        Public Property WICStatusCd As String
        Public Property ZipCode As String
        Public Property FormattedPhoneNumber As String
        Public Property BirthDt As Date?
        Public Property DoNotCallIn As Boolean?
        Public Property ParentGuardian2In As Boolean?
    End Class

    Public Class RetParticipantSimpleSearchDatasetEntity
        Public Property RetParticipantSimpleSearchList As RetParticipant()
    End Class

    Public Class RetParticipantAdvSearchDatasetEntity
        Public Property RetParticipantAdvSearchList As RetParticipant()
    End Class

End Namespace

Namespace TALMEBEX.ClinicProxyService

    Public Interface IClinicProxyService
        Function RetrieveParticipantSimpleSearch(ByVal laId As Integer?, ByVal familyId As Integer?, ByVal personId As Integer?, ByVal oldParticipantId As String) As RetParticipantSimpleSearchDatasetEntity
        Function RetrieveParticipantAdvancedSearch(ByVal currentFamilyId As Integer, ByVal laId As Integer?, ByVal clnId As Integer?, ByVal lastName As String, ByVal firstName As String, ByVal birthDt As String,
                                                   ByVal useSoundex As Boolean?, ByVal aliasName As Boolean?, ByVal zipCode As String, ByVal areaCd As String, ByVal phoneNo As String) As RetParticipantAdvSearchDatasetEntity
    End Interface

    ''' <summary>Replaces the clinic web service: it searches the participants of the data file.</summary>
    Public Class ClinicWebService
        Implements IClinicProxyService

        Private ReadOnly _participants As IEnumerable(Of XElement)

        Public Sub New(ByVal data As XElement)
            _participants = data.<participants>.<participant>
        End Sub

        ''' <summary>A family's members, or the participant with the person ID or old participant ID, within the agency when one is given.</summary>
        Public Function RetrieveParticipantSimpleSearch(ByVal laId As Integer?, ByVal familyId As Integer?, ByVal personId As Integer?, ByVal oldParticipantId As String) As RetParticipantSimpleSearchDatasetEntity _
            Implements IClinicProxyService.RetrieveParticipantSimpleSearch
            Dim found As IEnumerable(Of XElement) = _participants.Where(Function(p) _
                (Not laId.HasValue OrElse CInt(p.@agency) = laId.Value) AndAlso
                (Not familyId.HasValue OrElse CInt(p.@family) = familyId.Value) AndAlso
                (Not personId.HasValue OrElse CInt(p.@person) = personId.Value) AndAlso
                (oldParticipantId Is Nothing OrElse p.@oldId = oldParticipantId))
            Return New RetParticipantSimpleSearchDatasetEntity With {.RetParticipantSimpleSearchList = ToRows(found)}
        End Function

        ''' <summary>
        ''' The participants outside the current family that meet every criterion given. Names
        ''' match without regard to case, with % for any run of characters, or by their Soundex
        ''' codes; with aliasName, a participant's alias names may match instead. The birth date
        ''' is read in the current culture.
        ''' </summary>
        Public Function RetrieveParticipantAdvancedSearch(ByVal currentFamilyId As Integer, ByVal laId As Integer?, ByVal clnId As Integer?, ByVal lastName As String, ByVal firstName As String, ByVal birthDt As String,
                                                          ByVal useSoundex As Boolean?, ByVal aliasName As Boolean?, ByVal zipCode As String, ByVal areaCd As String, ByVal phoneNo As String) As RetParticipantAdvSearchDatasetEntity _
            Implements IClinicProxyService.RetrieveParticipantAdvancedSearch
            Dim soundex As Boolean = useSoundex.GetValueOrDefault()
            Dim found As IEnumerable(Of XElement) = _participants.Where(Function(p) _
                CInt(p.@family) <> currentFamilyId AndAlso
                (Not laId.HasValue OrElse CInt(p.@agency) = laId.Value) AndAlso
                (Not clnId.HasValue OrElse CInt(p.@clinic) = clnId.Value) AndAlso
                (NameMatches(p.@last, lastName, soundex) AndAlso NameMatches(p.@first, firstName, soundex) OrElse
                 aliasName.GetValueOrDefault() AndAlso NameMatches(p.@aliasLast, lastName, soundex) AndAlso NameMatches(p.@aliasFirst, firstName, soundex)) AndAlso
                (birthDt Is Nothing OrElse CDate(p.Attribute("birth")) = Date.Parse(birthDt, Globalization.CultureInfo.CurrentCulture).Date) AndAlso
                (zipCode Is Nothing OrElse p.@zip = zipCode) AndAlso
                (areaCd Is Nothing OrElse p.@area = areaCd) AndAlso
                (phoneNo Is Nothing OrElse p.@phone = phoneNo))
            Return New RetParticipantAdvSearchDatasetEntity With {.RetParticipantAdvSearchList = ToRows(found)}
        End Function

        Private Shared Function NameMatches(ByVal name As String, ByVal criterion As String, ByVal soundex As Boolean) As Boolean
            If criterion Is Nothing Then Return True
            If name Is Nothing Then Return False
            If soundex Then Return SoundexCode(name) = SoundexCode(criterion)
            Return Text.RegularExpressions.Regex.IsMatch(name, "^" & Text.RegularExpressions.Regex.Escape(criterion).Replace("%", ".*") & "$",
                                                         Text.RegularExpressions.RegexOptions.IgnoreCase)
        End Function

        ''' <summary>American Soundex: the first letter, then three digits for the consonant sounds that follow.</summary>
        Private Shared Function SoundexCode(ByVal name As String) As String
            Const digits As String = "01230120022455012623010202"
            Dim letters As Char() = name.ToUpperInvariant().Where(Function(c) c >= "A"c AndAlso c <= "Z"c).ToArray()
            If letters.Length = 0 Then Return String.Empty
            Dim code As New Text.StringBuilder(letters(0).ToString())
            Dim previous As Char = digits(AscW(letters(0)) - AscW("A"c))
            For Each letter As Char In letters.Skip(1)
                Dim digit As Char = digits(AscW(letter) - AscW("A"c))
                If digit <> "0"c AndAlso digit <> previous AndAlso code.Length < 4 Then code.Append(digit)
                ' H and W do not part two letters of the same sound; vowels do.
                If letter <> "H"c AndAlso letter <> "W"c Then previous = digit
            Next
            Return code.ToString().PadRight(4, "0"c)
        End Function

        ''' <summary>The rows for the participants found, each carrying their number as ResultCount.</summary>
        Private Shared Function ToRows(ByVal found As IEnumerable(Of XElement)) As RetParticipant()
            Dim participants As List(Of XElement) = found.ToList()
            Return participants.Select(Function(p) New RetParticipant With {
                .FFFamilyID = CInt(p.@family), .FFMemberID = CInt(p.@person),
                .FFAgencyID = CInt(p.@agency), .FFClinicID = CInt(p.@clinic),
                .ResultCount = participants.Count,
                .ParticipantNameFirst = p.@first & " " & p.@last,
                .ParticipantNameLast = p.@last & ", " & p.@first,
                .ParticipantTypeCd = p.@type, .WICStatusCd = p.@status, .ZipCode = p.@zip,
                .FormattedPhoneNumber = String.Format("({0}) {1}-{2}", p.@area, p.@phone.Substring(0, 3), p.@phone.Substring(3)),
                .BirthDt = CDate(p.Attribute("birth")),
                .DoNotCallIn = p.@doNotCall = "true",
                .ParentGuardian2In = p.@additionalEndorser = "true"}).ToArray()
        End Function
    End Class

End Namespace
