''' <summary>
''' A converted payload plus a Name, which the FTP sender uses as the remote file name.
''' </summary>
Public Interface IConversionResult(Of ResultType)
    Function Result() As ResultType
    ReadOnly Property Name As String
End Interface
