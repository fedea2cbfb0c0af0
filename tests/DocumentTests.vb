''' <summary>
''' The document factories send and return Nothing, and cannot receive.
''' </summary>
Public Class DocumentTests
    <Fact>
    Public Sub DocumentPackageIsConvertedThenNothingIsReturned()
        Dim factory As New DocPkgFactory()
        ' Send returns Nothing after an XML conversion; CSV makes Send throw
        ' NotImplementedException, and Receive throws as well.
        Assert.Null(factory.Send("<package id=""7""/>", ConversionType.XML))
        Assert.Throws(Of NotImplementedException)(Function() factory.Send("<package/>", ConversionType.CSV))
        Assert.Throws(Of NotImplementedException)(Function() factory.Receive("<package/>"))
    End Sub

    <Fact>
    Public Sub DocumentExportReturnsNothing()
        Dim factory As New DocumentExportFactory()
        ' DocumentExportFactory likewise answers Send with Nothing.
        Assert.Null(factory.Send("<document/>", ConversionType.XML))
        Assert.Throws(Of NotImplementedException)(Function() factory.Receive("<document/>"))
    End Sub
End Class
