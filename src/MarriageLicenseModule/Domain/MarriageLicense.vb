Namespace Global.MarriageLicenseModule.Domain
    ''' <summary>
    ''' A marriage license as the county issued it, with its bride and groom, witnesses and officiant.
    ''' </summary>
    Public Class MarriageLicense
        Private ReadOnly _parties As New Dictionary(Of TypeDefinition.MarriagePartyType, MarriageParty)

        Public Property Number As String
        Public Property ApplicationDate As Date
        Public Property MarriageDate As Date?
        Public Property CeremonyType As String
        Public Property CeremonyCity As String
        Public Property CeremonyStateAbbreviation As String
        Public Property CeremonyCountry As String
        Public Property IssuedByCounty As String
        Public Property IssuedByName As String
        Public Property IssuedByTitle As String
        Public Property ReturnedDate As Date?
        Public Property ReturnedByName As String
        Public Property ReturnedByTitle As String
        Public Property Officiant As MarriageOfficiant
        Public Property WitnessesToLicense As New List(Of MarriageWitness)

        ''' <summary>
        ''' The bride or the groom; a party that was never set is Nothing.
        ''' </summary>
        Public Property PartyToLicense(ByVal type As TypeDefinition.MarriagePartyType) As MarriageParty
            Get
                Dim party As MarriageParty = Nothing
                _parties.TryGetValue(type, party)
                Return party
            End Get
            Set(ByVal value As MarriageParty)
                _parties(type) = value
            End Set
        End Property
    End Class
End Namespace
