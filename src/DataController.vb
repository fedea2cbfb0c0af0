''' <summary>
''' Reads the program's options from the calling program's configuration (My.Settings).
''' </summary>
Public Class DataController

    Public Class Options

        Public Shared Function GetMarriageLicenseFTPCredentials() As FTPCredential
            Return New FTPCredential With {
                .Address = My.Settings.MarriageLicenseFTPAddress,
                .Username = My.Settings.MarriageLicenseFTPUsername,
                .Password = My.Settings.MarriageLicenseFTPPassword,
                .DefaultDirectory = My.Settings.MarriageLicenseFTPDirectory}
        End Function
    End Class
End Class
