''' <summary>
''' Licenses into the state's Marriage records, and the converter's rules.
''' </summary>
Public Class ConversionTests
    Private ReadOnly religious As Marriage
    Private ReadOnly civil As Marriage

    Public Sub New()
        Dim records = Licenses.Records(Licenses.Both())
        religious = records(0)
        civil = records(1)
    End Sub

    <Fact>
    Public Sub TwoLicensesBecomeTwoRecords()
        ' xUnit builds a new instance for each test, so each test converts the two fixture
        ' licenses afresh; the records keep the input order, with the religious license at index 0
        ' and the civil one at index 1.
        Assert.Equal("2026-0417", religious.LocalFileNumber)
        ' The fixture gives the county as lowercase "natrona", so this checks that county names
        ' are matched regardless of case.
        Assert.Equal(County.Natrona, religious.IssuingCounty)
        Assert.Equal(CeremonyType.Religious, religious.CeremonyType)
        Assert.Equal(#3/14/2026#, religious.DateOfCeremony)
        ' The expiration date is one year after ApplicationDate, so 3/2/2026 gives 3/2/2027.
        Assert.Equal(#3/2/2027#, religious.LicenseExpirationDate)
        Assert.Equal("Paul Moss", religious.CeremonySignature.Name)
        Assert.Equal("Mary", religious.Bride.Person.FirstName)
        ' Gender "M" comes from GenderMale True on the groom.
        Assert.Equal("M", religious.Groom.Person.Gender)
        Assert.Equal("2026-0418", civil.LocalFileNumber)
        Assert.Equal(County.Laramie, civil.IssuingCounty)
        Assert.Equal(CeremonyType.Civil, civil.CeremonyType)
        ' The civil license sets no MarriageDate, so DateOfCeremony is left at Date.MinValue
        ' instead of being made Nothing.
        Assert.Equal(Date.MinValue, civil.DateOfCeremony)
    End Sub

    <Fact>
    Public Sub AnUnknownCountyThrows()
        Dim license = Licenses.Civil()
        ' A county name that matches no County value makes the whole conversion throw
        ' ArgumentException instead of skipping that license.
        license.IssuedByCounty = "Springfield"
        Assert.Throws(Of ArgumentException)(Sub() Licenses.Records(New List(Of MarriageLicense) From {license}))
    End Sub

    <Fact>
    Public Sub SsnLosesItsDashesAndAMissingOneIsEmpty()
        ' The fixture's "123-45-6789" loses its dashes, while the groom's empty DecryptedSsn stays
        ' an empty string and does not become Nothing.
        Assert.Equal("123456789", religious.Bride.Ssn)
        Assert.Equal("", religious.Groom.Ssn)
    End Sub

    <Fact>
    Public Sub RaceSetsExactlyOneFlag()
        ' flags lists the names of the Race properties that are True, so each assertion also
        ' proves the other flags are False; CBool is applied to every Race property, so all of
        ' them must convert to Boolean or the lambda throws.
        Dim flags = Function(race As Race) GetType(Race).GetProperties().Where(Function(p) CBool(p.GetValue(race))).Select(Function(p) p.Name)
        ' The fixtures' RaceID 17, 3 and 99 are expected to give IsWhite, IsBlackOrAfricanAmerican
        ' and IsUnknown in turn.
        Assert.Equal({"IsWhite"}, flags(religious.Bride.Race))
        Assert.Equal({"IsBlackOrAfricanAmerican"}, flags(civil.Bride.Race))
        Assert.Equal({"IsUnknown"}, flags(religious.Groom.Race))
    End Sub

    <Fact>
    Public Sub EducationCodeOrUnknown()
        ' Education 5 maps to its enum value, while the groom's 42 falls back to Unknown.
        Assert.Equal(Education.BachelorsdegreeegBABS, religious.Bride.Education)
        Assert.Equal(Education.Unknown, religious.Groom.Education)
    End Sub

    <Fact>
    Public Sub MaritalStatusAndHowThePreviousMarriageEnded()
        Dim groom = religious.Groom
        ' PrevEndReasonID 2 gives Divorced, so DateEnded fills DateOfDivorce and
        ' PreviousMarriageLocation "5" becomes a CA, United States location; IsFirstMarriage is
        ' the text "No" or "Yes", not a Boolean.
        Assert.Equal(MaritalStatus.Divorced, groom.MaritalStatus)
        Assert.Equal("No", groom.IsFirstMarriage)
        Assert.Equal(#1/5/2020#, groom.DateOfDivorce.Value)
        Assert.Equal("CA", groom.DivorceLocation.State)
        Assert.Equal("United States", groom.DivorceLocation.Country)
        Assert.Equal(MaritalStatus.Single, religious.Bride.MaritalStatus)
        Assert.Equal("Yes", religious.Bride.IsFirstMarriage)
        Assert.Null(religious.Bride.DateOfDivorce)
        ' PrevEndReasonID 1 gives Widowed, which puts DateEnded into DateOfSpouseDeath and leaves
        ' both divorce fields Nothing.
        Assert.Equal(MaritalStatus.Widowed, civil.Bride.MaritalStatus)
        Assert.Equal(#8/8/2018#, civil.Bride.DateOfSpouseDeath.Value)
        Assert.Null(civil.Bride.DateOfDivorce)
        Assert.Null(civil.Bride.DivorceLocation)
    End Sub

    <Fact>
    Public Sub TwoWitnessesAtMost()
        Assert.Equal("Ruth Hale", religious.Witness1.Name)
        Assert.Equal("WY", religious.Witness1.Residence.State)
        Assert.Equal("Jon Ortiz", religious.Witness2.Name)
        ' StateId 52 gives the country Canada, with the state set to the text "Unknown".
        Assert.Equal("Canada", religious.Witness2.Residence.Country)
        Assert.Equal("Unknown", religious.Witness2.Residence.State)
        Assert.Equal("Sam Hale", civil.Witness1.Name)
        ' One witness leaves Witness2 Nothing, but with no witnesses Witness1 is still an object
        ' whose Name is Nothing.
        Assert.Null(civil.Witness2)
        Dim noWitness = Licenses.Civil()
        noWitness.WitnessesToLicense.Clear()
        Assert.Null(Licenses.Records(New List(Of MarriageLicense) From {noWitness})(0).Witness1.Name)
    End Sub

    <Fact>
    Public Sub OfficiantZipDefaultsTo99999ButResidenceZipStaysEmpty()
        ' The religious officiant has no Zip and gets "99999", whereas a residence without a Zip,
        ' as the civil bride's, keeps Nothing.
        Assert.Equal("99999", religious.Officiant.Address.Zip)
        Assert.Equal("82001", civil.Officiant.Address.Zip)
        Assert.Equal("Moss", religious.Officiant.LastName)
        Assert.Null(civil.Bride.Residence.Zip)
    End Sub

    <Fact>
    Public Sub ParentsAreFilledWithPlaceholdersOnlyWhenThePartyHasAny()
        Dim bride = religious.Bride
        ' The father's gender comes from ParentType.Father; the mother, given only a maiden name,
        ' gets "Unknown" for her first name and birthplace country; a party with no parents gets
        ' no parent objects.
        Assert.Equal("Tom", bride.Father.FirstName)
        Assert.Equal("M", bride.Father.Gender)
        Assert.Equal("Unknown", bride.Mother.FirstName)
        Assert.Equal("Unknown", bride.Mother.Birthplace.Country)
        Assert.Equal("F", bride.Mother.Gender)
        Assert.Null(religious.Groom.Father)
        Assert.Null(civil.Bride.Mother)
    End Sub

    <Fact>
    Public Sub StateIdsGiveAStateOrACountry()
        ' Residence State 51 gives WY in the United States and the bride's POB 6 gives CO; the
        ' groom's POB 53 gives Mexico with an "Unknown" state, and his State 0 leaves both country
        ' and state "Unknown".
        Assert.Equal("United States", religious.Bride.Residence.Country)
        Assert.Equal("WY", religious.Bride.Residence.State)
        Assert.Equal("CO", religious.Bride.Person.Birthplace.State)
        Assert.Equal("Mexico", religious.Groom.Person.Birthplace.Country)
        Assert.Equal("Unknown", religious.Groom.Person.Birthplace.State)
        Assert.Equal("Unknown", religious.Groom.Residence.Country)
        Assert.Equal("Unknown", religious.Groom.Residence.State)
    End Sub

    <Fact>
    Public Sub XmlHoldsTheSameRecordsUnderAnXmlName()
        ' Result() is expected to be DataContractSerializer XML of a List(Of Marriage), so reading
        ' it back with the same contract gives both records in order; for CSV, Convert itself
        ' throws NotImplementedException.
        Dim conversion = New MarriageConversionFactory(Of String)().Convert(Licenses.Both(), ConversionType.XML)
        Assert.EndsWith(".xml", conversion.Name)
        Dim serializer As New Runtime.Serialization.DataContractSerializer(GetType(List(Of Marriage)))
        Dim records = CType(serializer.ReadObject(Xml.XmlReader.Create(New StringReader(conversion.Result()))), List(Of Marriage))
        Assert.Equal({"2026-0417", "2026-0418"}, records.Select(Function(r) r.LocalFileNumber))
        Assert.True(records(0).Bride.Race.IsWhite)
        Assert.Throws(Of NotImplementedException)(Function() New MarriageConversionFactory(Of String)().Convert(Licenses.Both(), ConversionType.CSV))
    End Sub
End Class
