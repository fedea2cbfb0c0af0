''' <summary>
''' Does the calling program's part: creates RensaVan's factories and runs each job against the
''' hosts that scripts/with-hosts.sh starts (App.config points My.Settings at them).
''' </summary>
Module Program
    Sub Main()
        Dim licenses As New List(Of MarriageLicense) From {
            newLicense("2026-0501", "Religious", "Natrona", "Mary", "Lee", "John", "Doe"),
            newLicense("2026-0502", "Civil", "Laramie", "Ada", "Cole", "Ben", "Ruiz")}

        ' The empty string is the connection info; DefinedType asks for typed records instead of
        ' XML text, and the result carries Successful plus a list of messages that String.Join
        ' prints after the label, nothing when the list is empty.
        Dim service As MarriageServiceResult = New MarriageServiceFactory("", ServiceEndpoint.PellavelStateMarriageLicense).Send(licenses, ConversionType.DefinedType)
        Console.WriteLine("State marriage service: Successful " & service.Successful & ", messages: " & String.Join("; ", service.ErrorMessages))

        Dim marriageFtp As New MarriageFTPFactory("")
        ' ErrorMessage is read from the factory itself, after Send has run on the same instance.
        Console.WriteLine("Marriage licenses as XML over FTP: Successful " & marriageFtp.Send(licenses, ConversionType.XML).Successful & " " & marriageFtp.ErrorMessage)

        Dim credentials = DataController.Options.GetMarriageLicenseFTPCredentials()
        ' Each call to GetMarriageLicenseFTPCredentials builds a new FTPCredential, so changing
        ' DefaultDirectory here sends this upload into "exports" without touching the settings.
        credentials.DefaultDirectory = "exports"
        Dim zip As New MemoryStream()
        ' leaveOpen True lets disposing the archive write its directory while zip stays open,
        ' which keeps zip.Length readable below.
        Using archive As New Compression.ZipArchive(zip, Compression.ZipArchiveMode.Create, True)
            Using writer As New StreamWriter(archive.CreateEntry("licenses.txt").Open())
                ' The entry holds one license number per line, two lines for these two licenses.
                licenses.ForEach(Sub(license) writer.WriteLine(license.Number))
            End Using
        End Using
        ' Only a factory that overrides the three-argument Send uses the Passive mode; the base
        ' version calls the two-argument Send and drops it.
        Dim export = New ZipExportFTPFactory("", credentials).Send(zip, ConversionType.None, FTPClientProxy.FTPMode.Passive)
        Console.WriteLine("Zip export of " & zip.Length & " bytes over FTP: Successful " & export.Successful & " " & export.Message)

        Dim eRecording As New ERecordingFactory()
        ' The id comes back in the submit response's Package and is reused by the three calls
        ' below, so the submission must come first; each CType throws InvalidCastException if
        ' Receive returns another response type.
        Dim id = CType(eRecording.Receive(New SubmitPackageRequest("<package>" & licenses(0).Number & "</package>", "clerk", "erecord-pass")), SubmitPackageResponse).Package
        Console.WriteLine("Submitted e-recording package id: " & id)
        Console.WriteLine("E-recording status: " & CType(eRecording.Receive(New StatusRequest(id, "clerk", "erecord-pass")), StatusResponse).Package)
        Console.WriteLine("Recorded package: " & CType(eRecording.Receive(New RecordedPackageRequest(id, "clerk", "erecord-pass")), RecordedPackageResponse).Package)
        Console.WriteLine("Rejected package: " & CType(eRecording.Receive(New RejectedPackageRequest(id, "clerk", "erecord-pass")), RejectedPackageResponse).Package)
        Console.WriteLine("Document types: " & CType(eRecording.Receive(New DocTypesRequest("clerk", "erecord-pass")), DocTypeResponse).Package)

        Dim documentPackage = New DocPkgFactory().Send("<package>" & licenses(1).Number & "</package>", ConversionType.XML)
        Console.WriteLine("Document package converted, result is Nothing: " & (documentPackage Is Nothing))
    End Sub

    Private Function newLicense(number As String, ceremony As String, county As String, brideFirst As String, brideLast As String, groomFirst As String, groomLast As String) As MarriageLicense
        Dim license As New MarriageLicense With {
            .Number = number, .ApplicationDate = Date.Today, .MarriageDate = Date.Today, .CeremonyType = ceremony,
            .IssuedByCounty = county, .IssuedByName = "Ann Kerr", .IssuedByTitle = "County Clerk",
            .Officiant = New MarriageOfficiant With {.FirstName = "Rita", .LastName = "Vance", .Title = "Judge", .StateId = 51}}
        license.WitnessesToLicense.Add(New MarriageWitness With {.Name = "Sam Hale", .City = "Cheyenne", .StateId = 51})
        ' Setting a party stores it by type, replacing any earlier one; only the groom sets
        ' GenderMale, so the bride keeps its default False.
        license.PartyToLicense(MarriagePartyType.Bride) = New MarriageParty With {.FirstName = brideFirst, .LastName = brideLast, .State = 51}
        license.PartyToLicense(MarriagePartyType.Groom) = New MarriageParty With {.FirstName = groomFirst, .LastName = groomLast, .GenderMale = True, .State = 51}
        Return license
    End Function
End Module
