''' <summary>
''' The licenses that the tests send, as the calling program fills them, and the hosts that
''' scripts/with-hosts.sh starts.
''' </summary>
Friend Module Licenses
    ''' <summary>
    ''' This is Nothing when the variable is unset, and then the Path.Combine calls in FtpTests
    ''' throw ArgumentNullException.
    ''' </summary>
    Friend ReadOnly FtpRoot As String = Environment.GetEnvironmentVariable("RENSAVAN_FTP_ROOT")

    ''' <summary>
    ''' A religious ceremony: the bride with a known father and a mother of no name, a divorced
    ''' groom of unknown race and education, two witnesses (one from Canada), no officiant ZIP.
    ''' </summary>
    Friend Function Religious() As MarriageLicense
        ' The lowercase county checks that county names match regardless of case; ApplicationDate
        ' 3/2/2026 leads to the expected expiration 3/2/2027, and the officiant without a Zip gets
        ' "99999".
        Dim license As New MarriageLicense With {
            .Number = "2026-0417", .ApplicationDate = #3/2/2026#, .MarriageDate = #3/14/2026#,
            .CeremonyType = "Religious", .CeremonyCity = "Casper", .CeremonyStateAbbreviation = "WY",
            .CeremonyCountry = "United States", .IssuedByCounty = "natrona", .IssuedByName = "Ann Kerr",
            .IssuedByTitle = "County Clerk", .ReturnedDate = #3/20/2026#, .ReturnedByName = "Paul Moss",
            .ReturnedByTitle = "Pastor",
            .Officiant = New MarriageOfficiant With {.FirstName = "Paul", .LastName = "Moss", .Title = "Pastor",
                                                     .Street = "1 Church St", .City = "Casper", .StateId = 51}}
        license.WitnessesToLicense.Add(New MarriageWitness With {.Name = "Ruth Hale", .City = "Casper", .StateId = 51})
        ' StateId 52 gives a Canadian residence whose state is "Unknown".
        license.WitnessesToLicense.Add(New MarriageWitness With {.Name = "Jon Ortiz", .City = "Toronto", .StateId = 52})
        ' DecryptedSsn keeps its dashes here, so the conversion has to strip them.
        Dim bride As New MarriageParty With {
            .FirstName = "Mary", .LastName = "Lee", .MaidenName = "Lee", .DOB = #5/1/1995#, .POB = 6,
            .RaceID = 17, .Education = 5, .IsFirstMarriage = True, .Street = "9 Elm St", .City = "Casper",
            .State = 51, .Zip = "82601", .DecryptedSsn = "123-45-6789"}
        bride.ParentsOfParty.Add(New MarriagePartyParent With {.Type = ParentType.Father, .FirstName = "Tom", .LastName = "Lee", .POB = 6})
        ' A mother with only a maiden name makes the conversion fill in placeholders for her first
        ' name and birthplace.
        bride.ParentsOfParty.Add(New MarriagePartyParent With {.Type = ParentType.Mother, .MaidenName = "Gray"})
        license.PartyToLicense(MarriagePartyType.Bride) = bride
        ' The groom carries the unknown cases: RaceID 99 and Education 42 map to Unknown,
        ' PrevEndReasonID 2 with DateEnded marks him divorced, State 0 gives an unknown residence,
        ' his empty DecryptedSsn stays empty, and having no parents leaves Father Nothing.
        license.PartyToLicense(MarriagePartyType.Groom) = New MarriageParty With {
            .FirstName = "John", .LastName = "Doe", .GenderMale = True, .DOB = #7/9/1990#, .POB = 53,
            .RaceID = 99, .Education = 42, .PrevEndReasonID = 2, .DateEnded = #1/5/2020#,
            .PreviousMarriageLocation = "5", .State = 0, .DecryptedSsn = ""}
        Return license
    End Function

    ''' <summary>
    ''' A civil ceremony with one witness, no parents and no return yet; the bride is a widow.
    ''' </summary>
    Friend Function Civil() As MarriageLicense
        ' There is no MarriageDate, so DateOfCeremony stays Date.MinValue, and the officiant's own
        ' Zip "82001" is kept.
        Dim license As New MarriageLicense With {
            .Number = "2026-0418", .ApplicationDate = #4/1/2026#, .CeremonyType = "Civil",
            .IssuedByCounty = "Laramie", .IssuedByName = "Ann Kerr", .IssuedByTitle = "County Clerk",
            .Officiant = New MarriageOfficiant With {.FirstName = "Rita", .LastName = "Vance", .Title = "Judge", .StateId = 51, .Zip = "82001"}}
        license.WitnessesToLicense.Add(New MarriageWitness With {.Name = "Sam Hale", .City = "Cheyenne", .StateId = 51})
        ' PrevEndReasonID 1 makes her widowed, so DateEnded becomes DateOfSpouseDeath; with no
        ' Zip, her residence Zip stays Nothing.
        license.PartyToLicense(MarriagePartyType.Bride) = New MarriageParty With {
            .FirstName = "Ada", .LastName = "Cole", .RaceID = 3, .PrevEndReasonID = 1, .DateEnded = #8/8/2018#, .State = 51}
        license.PartyToLicense(MarriagePartyType.Groom) = New MarriageParty With {
            .FirstName = "Ben", .LastName = "Ruiz", .GenderMale = True, .IsFirstMarriage = True, .State = 51}
        Return license
    End Function

    Friend Function Both() As List(Of MarriageLicense)
        ' Order matters: tests take the religious record at index 0, and ServiceStandIn numbers
        ' records from 1, so the civil license is record 2.
        Return New List(Of MarriageLicense) From {Religious(), Civil()}
    End Function

    Friend Function Records(ByVal licenses As List(Of MarriageLicense)) As List(Of Marriage)
        ' This converts in memory without serializing, so tests can inspect the Marriage objects
        ' directly.
        Return New MarriageTypeConversion(Of List(Of Marriage))().Convert(licenses).Result()
    End Function
End Module
