' Stand-in for the state marriage service and the e-recording service, which can't be had here: a
' plain SOAP 1.1 server on 127.0.0.1 that answers the calls of RensaVan's WCF clients.
'   ServiceStandIn PORT USERNAME PASSWORD DOCUMENT-TYPES
' answers by the operation's name at any path (the settings use /marriage and /erecording) until it
' is stopped: the marriage call from any caller, the e-recording calls only with USERNAME and PASSWORD.
Module Program
    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly Arrays As XNamespace = "http://schemas.microsoft.com/2003/10/Serialization/Arrays"
    Private ReadOnly _packages As New Dictionary(Of String, String)
    Private _username, _password, _documentTypes As String

    Sub Main(ByVal args As String())
        _username = args(1)
        _password = args(2)
        _documentTypes = args(3)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Service stand-in listening on port " & args(0))
        Do
            Dim context = listener.GetContext()
            Dim operation = XDocument.Load(context.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
            Dim reply As XElement
            Try
                reply = New XElement(operation.Name.Namespace + (operation.Name.LocalName & "Response"), answer(operation))
                context.Response.StatusCode = 200
            Catch ex As Exception
                reply = New XElement(Soap + "Fault", New XElement("faultcode", "s:Client"), New XElement("faultstring", ex.Message))
                context.Response.StatusCode = 500
            End Try
            Dim envelope As New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "s", Soap), New XElement(Soap + "Body", reply))
            Dim bytes = Text.Encoding.UTF8.GetBytes(envelope.ToString(SaveOptions.DisableFormatting))
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' The operation's Result element; an exception becomes the fault.
    ''' </summary>
    Private Function answer(ByVal operation As XElement) As XElement
        Dim ns = operation.Name.Namespace
        Dim result As New XElement(ns + (operation.Name.LocalName & "Result"))
        Dim parameter = Function(name As String) CStr(operation.Element(ns + name))
        If operation.Name.LocalName = "SubmitMarriages" Then
            result.Add(New XAttribute(XNamespace.Xmlns + "a", Arrays))
            result.Add(checkMarriages(operation.Element(ns + "marriages")).Select(Function(message) New XElement(Arrays + "string", message)))
            Return result
        End If
        If parameter("username") <> _username OrElse parameter("password") <> _password Then
            Throw New Exception("The e-recording service refused the login of " & parameter("username") & ".")
        End If
        Select Case operation.Name.LocalName
            Case "GetDocumentTypes"
                result.Value = _documentTypes
            Case "SubmitPackage"
                Dim id = Guid.NewGuid().ToString("N")
                _packages(id) = parameter("package")
                Console.WriteLine("E-recording package " & id & " submitted")
                result.Value = id
            Case "GetStatus"
                result.Value = "Package " & parameter("packageId") & " received, " & keptPackage(parameter("packageId")).Length & " characters"
            Case "GetRecordedPackage", "GetRejectedPackage"
                result.Value = keptPackage(parameter("packageId"))
            Case Else
                Throw New Exception("Unknown operation " & operation.Name.LocalName)
        End Select
        Return result
    End Function

    Private Function keptPackage(ByVal id As String) As String
        If Not _packages.ContainsKey(id) Then
            Throw New Exception("No package has the id " & id & ".")
        End If
        Return _packages(id)
    End Function

    ''' <summary>
    ''' Prints each Marriage record and answers one message for each record that lacks its local file
    ''' number or the bride's or the groom's name.
    ''' </summary>
    Private Function checkMarriages(ByVal marriages As XElement) As List(Of String)
        Dim messages As New List(Of String)
        Dim number = 0
        For Each record In marriages.Elements()
            number += 1
            Dim dto = record.Name.Namespace
            Dim fileNumber = CStr(record.Element(dto + "LocalFileNumber"))
            Dim lacking As New List(Of String)
            If String.IsNullOrEmpty(fileNumber) Then lacking.Add("local file number")
            Dim names As New List(Of String)
            For Each party In {"Bride", "Groom"}
                Dim person = record.Element(dto + party)?.Element(dto + "Person")
                Dim first = CStr(person?.Element(dto + "FirstName")), last = CStr(person?.Element(dto + "LastName"))
                If String.IsNullOrEmpty(first) OrElse String.IsNullOrEmpty(last) Then
                    lacking.Add(party.ToLower() & "'s name")
                End If
                names.Add((first & " " & last).Trim())
            Next
            Console.WriteLine("Marriage record " & number & ": license " & fileNumber & ", " & String.Join(" and ", names))
            If lacking.Count > 0 Then
                messages.Add("Record " & number & " lacks the " & String.Join(", ", lacking) & ".")
            End If
        Next
        Return messages
    End Function
End Module
