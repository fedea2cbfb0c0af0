' Turns a list of marriage licenses from the domain model into Marriage export records, one for
' each license and in the same order. Convert loops over the list and calls convertLicense, which
' fans out to one helper per section (parties, signatures, officiant, place, witnesses). Those
' helpers rely on MarriageDataFactory lookups to turn stored ids into race, marital status and
' location values. CountryConverter is the shared step that turns a state id into a state name and
' a country name, and it is used for residences, birthplaces, the officiant address and witness
' residences.
Imports MarriageLicenseModule.Domain
Imports MarriageLicenseModule.Data
Namespace PellavelState
    Partial Public Class PellavelStateConverter
        Implements Converter.IConvertible(Of List(Of Marriage))
        Private _endReasons As List(Of IValidator)

        ''' <summary>
        ''' The type parameter is not checked: the argument is boxed with CObj and cast with CType.
        ''' Anything other than a List(Of MarriageLicense) throws InvalidCastException. An empty
        ''' list gives an empty result, and an exception raised for one license ends the whole
        ''' conversion.
        ''' </summary>
        Public Function Convert(Of TypeToConvert)(ByVal itemToConvert As TypeToConvert) As List(Of Marriage) Implements Converter.IConvertible(Of List(Of Marriage)).Convert
            Dim licenses As List(Of MarriageLicense) = CType(CObj(itemToConvert), List(Of MarriageLicense))
            Dim export As New List(Of Marriage)
            For Each license As MarriageLicense In licenses
                export.Add(convertLicense(license))
            Next
            Return export
        End Function

        Private Function convertLicense(ByVal license As MarriageLicense) As Marriage
            Dim record As New Marriage
            record.Bride = convertBride(license)
            record.Groom = convertGroom(license)
            record.CeremonySignature = convertCeremonySignature(license)
            record.CeremonyType = convertCeremonyType(license)
            ' A missing marriage date becomes Date.MinValue because DateOfCeremony is a
            ' non-nullable Date.
            record.DateOfCeremony = If(license.MarriageDate.HasValue, license.MarriageDate.Value, Date.MinValue)
            record.IssuingCounty = convertCounty(license)
            ' The expiration date is worked out by the factory from the application date. The same
            ' application date is used as the date of the license signature below.
            record.LicenseExpirationDate = MarriageDataFactory.GetExpirationDate(license.ApplicationDate)
            record.LicenseSignature = convertCountySignature(license)
            record.LocalFileNumber = license.Number
            record.Officiant = convertCountyOfficial(license)
            record.PlaceOfMarriage = convertCeremonyLocation(license)
            record.Witness1 = convertWitness1(license)
            record.Witness2 = convertWitness2(license)

            Return record
        End Function
        Private Function convertCeremonySignature(ByVal license As MarriageLicense) As Signature
            Dim sig As New Signature
            ' If the license has not been returned, the signature is given the current time of
            ' this run. Two exports of the same unreturned license will therefore carry different
            ' dates.
            sig.Date = If(license.ReturnedDate.HasValue, license.ReturnedDate.Value, Date.Now)
            sig.Name = license.ReturnedByName
            sig.Title = license.ReturnedByTitle
            Return sig
        End Function
        Private Function convertCeremonyType(ByVal license As MarriageLicense) As CeremonyType
            ' Matching is exact and case-sensitive. For example, "religious" in lower case, an
            ' empty value or any other text all map to CeremonyType.Unknown.
            Select Case license.CeremonyType
                Case "Religious"
                    Return CeremonyType.Religious
                Case "Civil"
                    Return CeremonyType.Civil
                Case Else
                    Return CeremonyType.Unknown
            End Select
        End Function
        Private Function convertCounty(ByVal license As MarriageLicense) As County
            ' Parsing ignores case, so "adams" and "Adams" give the same member. A numeric string
            ' also parses. A name that matches no County member throws ArgumentException and stops
            ' the export of the whole list.
            Return CType([Enum].Parse(GetType(County), license.IssuedByCounty, True), County)
        End Function
        Private Function convertCountySignature(ByVal license As MarriageLicense) As Signature
            Dim sig As New Signature
            sig.Date = license.ApplicationDate
            sig.Name = license.IssuedByName
            sig.Title = license.IssuedByTitle
            Return sig
        End Function
        Private Function convertCountyOfficial(ByVal license As MarriageLicense) As Officiant
            Dim countyOfficial As New Officiant
            countyOfficial.Address = convertToOfficiantAddress(license.Officiant)
            countyOfficial.FirstName = license.Officiant.FirstName
            countyOfficial.LastName = license.Officiant.LastName
            countyOfficial.Title = license.Officiant.Title
            Return countyOfficial
        End Function
        Private Function convertToOfficiantAddress(ByVal official As MarriageOfficiant) As Address
            Dim sConverter As New CountryConverter(official.StateId)
            Dim ad As New Address
            ad.AddressLine1 = official.Street
            ad.City = official.City
            ad.Country = sConverter.CountryName
            ad.State = sConverter.StateName
            ' Unlike residence addresses, an empty officiant zip is replaced by the fixed value
            ' "99999".
            ad.Zip = If(String.IsNullOrEmpty(official.Zip), "99999", official.Zip)
            Return ad
        End Function
        Private Function convertCeremonyLocation(ByVal license As MarriageLicense) As Location
            Dim ceremonyLocation As New Location
            ' The ceremony state is copied as given, without going through CountryConverter, so
            ' its format depends on what the license stores.
            ceremonyLocation.State = license.CeremonyStateAbbreviation
            ceremonyLocation.City = license.CeremonyCity
            ceremonyLocation.Country = license.CeremonyCountry
            Return ceremonyLocation
        End Function
        ''' <summary>
        ''' Same as convertGroom apart from the party type. The order of steps matters:
        ''' convertMaritalStatus must set p.MaritalStatus before checkDivorceInformation reads it.
        ''' convertMaritalStatus also sets p.IsFirstMarriage as a side effect.
        ''' </summary>
        Private Function convertBride(ByVal license As MarriageLicense) As Participant
            Dim party As MarriageParty = license.PartyToLicense(TypeDefinition.MarriagePartyType.Bride)
            Dim p As New Participant
            p.DateOfBirth = If(party.DOB.HasValue, party.DOB.Value, Date.MinValue)
            populateParent(p, party)
            p.Race = convertRace(party.RaceID)
            p.Education = convertEducation(party.Education)
            p.MaritalStatus = convertMaritalStatus(party, p)
            checkDivorceInformation(p, party)
            p.Person = convertPartyToPerson(party)
            p.Residence = convertAddress(party)
            p.Ssn = convertSSN(party.DecryptedSsn)
            Return p
        End Function
        Private Function convertGroom(ByVal license As MarriageLicense) As Participant
            Dim party As MarriageParty = license.PartyToLicense(TypeDefinition.MarriagePartyType.Groom)
            Dim p As New Participant
            p.DateOfBirth = If(party.DOB.HasValue, party.DOB.Value, Date.MinValue)
            populateParent(p, party)
            p.Race = convertRace(party.RaceID)
            p.Education = convertEducation(party.Education)
            p.MaritalStatus = convertMaritalStatus(party, p)
            checkDivorceInformation(p, party)
            p.Person = convertPartyToPerson(party)
            p.Residence = convertAddress(party)
            p.Ssn = convertSSN(party.DecryptedSsn)
            Return p
        End Function
        Private Function convertPartyToPerson(ByVal party As MarriageParty) As Person
            ' POB is treated as a state id, so the birthplace gets the same state and country
            ' rules as any other CountryConverter result.
            Dim pConverter As New CountryConverter(party.POB)
            Dim person As New Person
            person.Birthplace = New CountryStateLocation With {.State = pConverter.StateName, .Country = pConverter.CountryName}
            person.FirstName = party.FirstName
            person.MiddleName = party.MiddleName
            person.LastName = party.LastName
            person.MaidenName = party.MaidenName
            person.Gender = If(party.GenderMale, "M", "F")
            Return person
        End Function
        Private Function convertRace(ByVal raceId As Integer) As Race
            ' The race id is looked up and its ExportValue is mapped to exactly one flag. For
            ' example, ExportValue 17 sets only IsWhite. A missing record, or any value outside 1
            ' to 17, sets IsUnknown.
            Dim dRace As MarriageRace = MarriageDataFactory.GetSingleValidation(TypeDefinition.ValidationType.Race, raceId, False)
            Dim r As New Race
            If dRace IsNot Nothing Then
                Select Case dRace.ExportValue
                    Case 1
                        r.IsAmericanIndianOrAlaskanNative = True
                    Case 2
                        r.IsAsianIndian = True
                    Case 3
                        r.IsBlackOrAfricanAmerican = True
                    Case 4
                        r.IsChinese = True
                    Case 5
                        r.IsFilipino = True
                    Case 6
                        r.IsGuamanianOrChamorro = True
                    Case 7
                        r.IsJapanese = True
                    Case 8
                        r.IsKorean = True
                    Case 9
                        r.IsNativeHawaiian = True
                    Case 10
                        r.IsOther = True
                    Case 11
                        r.IsOtherAsian = True
                    Case 12
                        r.IsOtherPacificIslander = True
                    Case 13
                        r.IsSamoan = True
                    Case 14
                        r.IsUnknown = True
                    Case 15
                        r.IsRefused = True
                    Case 16
                        r.IsVietnamese = True
                    Case 17
                        r.IsWhite = True
                    Case Else
                        r.IsUnknown = True
                End Select
            Else
                r.IsUnknown = True
            End If
            Return r
        End Function


        Private Function convertSSN(ByVal ssn As String) As String
            If String.IsNullOrEmpty(ssn) Then
                Return String.Empty
            End If
            ' Expects an 11-character "ddd-dd-dddd" layout and keeps the digit groups while
            ' dropping the characters at positions 3 and 6. For example, "123-45-6789" becomes
            ' "123456789". A non-empty value shorter than 11 characters throws
            ' ArgumentOutOfRangeException.
            Return String.Format("{0}{1}{2}", ssn.Substring(0, 3), ssn.Substring(4, 2), ssn.Substring(7, 4))
        End Function
        Private Sub populateParent(ByVal p As Participant, ByVal party As MarriageParty)
            Dim father As MarriagePartyParent = Nothing
            Dim mother As MarriagePartyParent = Nothing
            ' If the party has no parents at all, Father and Mother are left untouched. If the
            ' list is not empty, a parent that Find cannot locate, or one whose values are not
            ' valid, is replaced by an "Unknown" placeholder person.
            If party.ParentsOfParty.Count > 0 Then
                father = party.ParentsOfParty.Find(Function(parent) parent.Type = TypeDefinition.ParentType.Father)
                mother = party.ParentsOfParty.Find(Function(parent) parent.Type = TypeDefinition.ParentType.Mother)
                If parentHasValidValues(father) = False Then
                    father = Nothing
                End If
                If parentHasValidValues(mother) = False Then
                    mother = Nothing
                End If
                p.Father = convertParent(father)
                ' convertParent never sets a gender, so it is set here according to which parent
                ' was converted.
                p.Father.Gender = "M"
                p.Mother = convertParent(mother)
                p.Mother.Gender = "F"
            End If
        End Sub
        Private Function parentHasValidValues(ByVal parent As MarriagePartyParent) As Boolean
            If parent Is Nothing Then
                Return False
            End If
            Return parent.HasValidValues
        End Function
        Private Function convertParent(ByVal parent As MarriagePartyParent) As Person
            If parent IsNot Nothing Then
                Dim pConverter As New CountryConverter(parent.POB)
                Dim person As New Person
                person.FirstName = parent.FirstName
                person.MiddleName = parent.MiddleName
                person.LastName = parent.LastName
                person.MaidenName = parent.MaidenName
                person.Birthplace = New CountryStateLocation With {.State = pConverter.StateName, .Country = pConverter.CountryName}
                Return person
            Else
                Dim person As New Person
                person.FirstName = "Unknown"
                person.MiddleName = "Unknown"
                person.LastName = "Unknown"
                person.MaidenName = "Unknown"
                person.Birthplace = New CountryStateLocation With {.State = "Unknown", .Country = "Unknown"}
                Return person
            End If
        End Function
        Private Function convertAddress(ByVal party As MarriageParty) As Address
            Dim sConverter As New CountryConverter(party.State)
            Dim residence As New Address
            residence.AddressLine1 = party.Street
            residence.City = party.City
            residence.State = sConverter.StateName
            residence.Country = sConverter.CountryName
            ' The zip is copied as it is, with no placeholder for an empty value.
            residence.Zip = party.Zip
            Return residence
        End Function

        Private Function convertMaritalStatus(ByVal party As MarriageParty, ByVal person As Participant) As MaritalStatus

            Dim ms As MaritalStatus = MaritalStatus.Single
            ' ExportValue 0 to 3 selects Single, Widowed, Divorced or Annulment. Any other value
            ' leaves the default of Single.
            Dim endReason As MarriageEndReason = MarriageDataFactory.GetSingleValidation(TypeDefinition.ValidationType.EndReason, party.PrevEndReasonID, False)
            Select Case endReason.ExportValue
                Case 0
                    ms = MaritalStatus.Single
                Case 1
                    ms = MaritalStatus.Widowed
                Case 2
                    ms = MaritalStatus.Divorced
                Case 3
                    ms = MaritalStatus.Annulment
            End Select

            ' IsFirstMarriage is a "Yes" or "No" string, not a Boolean.
            person.IsFirstMarriage = If(party.IsFirstMarriage = False, "No", "Yes")
            Return ms
        End Function

        Private Sub checkDivorceInformation(ByVal person As Participant, ByVal party As MarriageParty)
            If person.MaritalStatus = MaritalStatus.Divorced Then
                Dim id As Integer = -1
                ' The previous marriage location is stored as text holding a state id. If the text
                ' is not numeric, DivorceLocation is left unset.
                If Integer.TryParse(party.PreviousMarriageLocation, id) Then
                    Dim c As New CountryConverter(id)
                    person.DivorceLocation = New CountryStateLocation With {.Country = c.CountryName, .State = c.StateName}
                End If
            End If
            If person.MaritalStatus = MaritalStatus.Divorced AndAlso party.DateEnded.HasValue Then
                person.DateOfDivorce = party.DateEnded
            End If
            If person.MaritalStatus = MaritalStatus.Widowed Then
                If party.DateEnded.HasValue Then
                    person.DateOfSpouseDeath = party.DateEnded
                End If
            End If
        End Sub
        Private Function convertWitness1(ByVal license As MarriageLicense) As Witness

            If license.WitnessesToLicense.Count > 0 Then
                ' With no witnesses on the license, an empty Witness object is returned. Witness2,
                ' by contrast, becomes Nothing when there is no second witness.
                Return convertToWitness(license.WitnessesToLicense.Item(0))
            Else
                Return New Witness
            End If

        End Function
        Private Function convertWitness2(ByVal license As MarriageLicense) As Witness
            If license.WitnessesToLicense.Count > 1 Then
                Return convertToWitness(license.WitnessesToLicense.Item(1))
            Else
                Return Nothing
            End If
        End Function
        Private Function convertToWitness(ByVal licenseWitness As MarriageWitness) As Witness
            Dim w As New Witness
            w.Name = licenseWitness.Name
            Dim conv As New CountryConverter(licenseWitness.StateId)
            w.Residence = New Location With {.City = licenseWitness.City, .State = conv.StateName, .Country = conv.CountryName}
            Return w
        End Function
        Public ReadOnly Property FileName As String
            Get
                Return String.Empty
            End Get
        End Property
    End Class
    Friend Class CountryConverter
        Friend Property StateName As String
        Friend Property CountryName As String
        ''' <summary>
        ''' Turns a state id into a state name and a country name by looking up the id. An id that
        ''' is not found gives "Unknown" for both.
        ''' </summary>
        Public Sub New(ByVal stateId As Integer)
            Dim s As State = MarriageDataFactory.GetSingleValidation(TypeDefinition.ValidationType.State, stateId, False)
            If s IsNot Nothing Then
                ' Codes from 1 to 51 inclusive are reported as "United States" with the state
                ' abbreviation. For example, a code of 60 gives the record's FullName as the
                ' country and "Unknown" as the state.
                If s.Code > 0 And s.Code < 52 Then
                    CountryName = "United States"
                    StateName = s.Abbreviation
                Else
                    CountryName = s.FullName
                    StateName = "Unknown"
                End If
            Else
                StateName = "Unknown"
                CountryName = "Unknown"
            End If

        End Sub
    End Class
End Namespace
