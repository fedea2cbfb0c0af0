''' <summary>
''' The marriage license XML upload and the zip export against the FTP server that scripts/with-hosts.sh starts.
''' </summary>
Public Class FtpTests
    ''' <summary>
    ''' The tests read uploads straight from the server's root folder on disk; the exports subfolder
    ''' matches DefaultDirectory in the credentials below.
    ''' </summary>
    Private ReadOnly exports As String = Path.Combine(Licenses.FtpRoot, "exports")
    ''' <summary>
    ''' One test sets Password to "wrong" on this field; xUnit creates a new instance for each test,
    ''' so the other tests still get "ftp-pass".
    ''' </summary>
    Private ReadOnly credentials As New FTPCredential With {.Address = "127.0.0.1:2121", .Username = "rensavan", .Password = "ftp-pass", .DefaultDirectory = "exports"}

    <Fact>
    Public Sub LicensesGoUpAsOneXmlFile()
        Dim folder = Path.Combine(Licenses.FtpRoot, "marriage")
        ' Clearing the folder first lets Assert.Single prove this run wrote exactly one XML file,
        ' which holds both records.
        Array.ForEach(Directory.GetFiles(folder), AddressOf File.Delete)
        Dim result = New MarriageFTPFactory("").Send(Licenses.Both(), ConversionType.XML)
        Assert.True(result.Successful)
        Dim serializer As New Runtime.Serialization.DataContractSerializer(GetType(List(Of Marriage)))
        Using upload = File.OpenRead(Assert.Single(Directory.GetFiles(folder, "*.xml")))
            Assert.Equal(2, CType(serializer.ReadObject(upload), List(Of Marriage)).Count)
        End Using
    End Sub

    <Fact>
    Public Sub AnUnsupportedConversionIsReported()
        Dim factory As New MarriageFTPFactory("")
        ' An unsupported conversion is reported through Successful False and ErrorMessage, unlike
        ' MarriageConversionFactory, which throws.
        Assert.False(factory.Send(Licenses.Both(), ConversionType.CSV).Successful)
        Assert.NotEmpty(factory.ErrorMessage)
    End Sub

    <Theory>
    <InlineData(Nothing)>
    <InlineData(FTPClientProxy.FTPMode.Active)>
    Public Sub AZipExportGoesUp(ByVal mode As FTPClientProxy.FTPMode?)
        Array.ForEach(Directory.GetFiles(exports), AddressOf File.Delete)
        Dim zip = newZip()
        Dim factory As New ZipExportFTPFactory("", credentials)
        ' Nothing uses the overload without a mode, and Active passes one explicitly; both must
        ' upload the zip byte for byte under a "BrateNo Export" name.
        Dim result = If(mode.HasValue, factory.Send(zip, ConversionType.None, mode.Value), factory.Send(zip, ConversionType.None))
        Assert.True(result.Successful)
        Dim upload = Assert.Single(Directory.GetFiles(exports, "BrateNo Export *.zip"))
        Assert.Equal(zip.ToArray(), File.ReadAllBytes(upload))
    End Sub

    <Fact>
    Public Sub ARefusedLoginOrAnItemThatIsNoStreamIsReported()
        credentials.Password = "wrong"
        Dim refused As New ZipExportFTPFactory("", credentials)
        Dim result = refused.Send(newZip(), ConversionType.None)
        Assert.False(result.Successful)
        Assert.NotEmpty(result.Message)
        ' The failure text appears both in the result and in the factory's ErrorMessage.
        Assert.Equal(result.Message, refused.ErrorMessage)
        Dim noStream As New ZipExportFTPFactory("", credentials)
        ' An item that is not a stream is reported as a failure, not thrown.
        Assert.False(noStream.Send("not a stream", ConversionType.None).Successful)
        Assert.NotEmpty(noStream.ErrorMessage)
    End Sub

    ''' <summary>
    ''' A zip with a fixed date whose stored entry holds CR LF, which a text transfer would change.
    ''' </summary>
    Private Function newZip() As MemoryStream
        Dim stream As New MemoryStream()
        ' leaveOpen True keeps the MemoryStream usable after the archive is disposed, which is
        ' when the archive finishes writing the zip.
        Using archive As New Compression.ZipArchive(stream, Compression.ZipArchiveMode.Create, True)
            ' NoCompression stores the CR LF bytes as they are, so a text-mode transfer would
            ' change them and fail the byte comparison.
            Dim entry = archive.CreateEntry("licenses.txt", Compression.CompressionLevel.NoCompression)
            entry.LastWriteTime = #1/2/2026#
            Using writer As New StreamWriter(entry.Open())
                writer.Write("2026-0417 Lee Doe" & vbCrLf & "2026-0418 Cole Ruiz")
            End Using
        End Using
        Return stream
    End Function
End Class
