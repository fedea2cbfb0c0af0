' Declares the classes that the state marriage service's records are made of, each marked for
' DataContractSerializer under the single namespace held in Dto. The serializer writes and reads
' these members by element name and namespace, so the property names and that constant together
' define the XML the service sees. Values from the license domain land here as text: gender, the
' first-marriage flag, states and countries are all strings, while dates stay typed.
Namespace PellavelState
    ''' <summary>
    ''' The state marriage service's data contracts that a Marriage record holds, in the namespace of
    ''' Marriage and the enums.
    ''' </summary>
    Friend Module DataContractNamespace
        ''' <summary>
        ''' Changing this string moves every member into another XML namespace, and
        ''' DataContractSerializer then no longer matches the elements that the service expects.
        ''' </summary>
        Friend Const Dto As String = "http://schemas.datacontract.org/2004/07/WebSite.WcfServices.Marriage.Dto"
    End Module

    ''' <summary>
    ''' Members are declared alphabetically, which is the order DataContractSerializer writes
    ''' members without an explicit Order, so the source reads like the XML.
    ''' </summary>
    <DataContract([Namespace]:=Dto)>
    Public Class Participant
        ''' <summary>
        ''' DateOfBirth is not nullable, so an unset birth date is written as Date's default value
        ''' rather than as nil, unlike the two nullable dates below.
        ''' </summary>
        <DataMember> Public Property DateOfBirth As Date
        <DataMember> Public Property DateOfDivorce As Date?
        <DataMember> Public Property DateOfSpouseDeath As Date?
        <DataMember> Public Property DivorceLocation As CountryStateLocation
        <DataMember> Public Property Education As Education
        <DataMember> Public Property Father As Person
        ''' <summary>
        ''' Text here, although MarriageParty keeps IsFirstMarriage as a Boolean, so the value is
        ''' turned into a string on the way in.
        ''' </summary>
        <DataMember> Public Property IsFirstMarriage As String
        <DataMember> Public Property MaritalStatus As MaritalStatus
        <DataMember> Public Property Mother As Person
        <DataMember> Public Property Person As Person
        <DataMember> Public Property Race As Race
        <DataMember> Public Property Residence As Address
        <DataMember> Public Property Ssn As String
    End Class

    <DataContract([Namespace]:=Dto)>
    Public Class Person
        <DataMember> Public Property Birthplace As CountryStateLocation
        <DataMember> Public Property FirstName As String
        <DataMember> Public Property Gender As String
        <DataMember> Public Property LastName As String
        <DataMember> Public Property MaidenName As String
        <DataMember> Public Property MiddleName As String
    End Class

    <DataContract([Namespace]:=Dto)>
    Public Class Address
        <DataMember> Public Property AddressLine1 As String
        <DataMember> Public Property City As String
        <DataMember> Public Property Country As String
        <DataMember> Public Property State As String
        <DataMember> Public Property Zip As String
    End Class

    ''' <summary>
    ''' Location adds City to CountryStateLocation; Witness residences use it, while birthplaces and
    ''' divorce locations carry only country and state.
    ''' </summary>
    <DataContract([Namespace]:=Dto)>
    Public Class Location
        <DataMember> Public Property City As String
        <DataMember> Public Property Country As String
        <DataMember> Public Property State As String
    End Class

    <DataContract([Namespace]:=Dto)>
    Public Class CountryStateLocation
        <DataMember> Public Property Country As String
        <DataMember> Public Property State As String
    End Class

    <DataContract([Namespace]:=Dto)>
    Public Class Signature
        ''' <summary>
        ''' Brackets are needed because Date is a Visual Basic keyword; the member is still
        ''' serialized as Date.
        ''' </summary>
        <DataMember> Public Property [Date] As Date
        <DataMember> Public Property Name As String
        <DataMember> Public Property Title As String
    End Class

    <DataContract([Namespace]:=Dto)>
    Public Class Officiant
        <DataMember> Public Property Address As Address
        <DataMember> Public Property FirstName As String
        <DataMember> Public Property LastName As String
        <DataMember> Public Property Title As String
    End Class

    <DataContract([Namespace]:=Dto)>
    Public Class Witness
        <DataMember> Public Property Name As String
        <DataMember> Public Property Residence As Location
    End Class

    ''' <summary>
    ''' One flag a race; the converter sets exactly one.
    ''' </summary>
    <DataContract([Namespace]:=Dto)>
    Public Class Race
        <DataMember> Public Property IsAmericanIndianOrAlaskanNative As Boolean
        <DataMember> Public Property IsAsianIndian As Boolean
        <DataMember> Public Property IsBlackOrAfricanAmerican As Boolean
        <DataMember> Public Property IsChinese As Boolean
        <DataMember> Public Property IsFilipino As Boolean
        <DataMember> Public Property IsGuamanianOrChamorro As Boolean
        <DataMember> Public Property IsJapanese As Boolean
        <DataMember> Public Property IsKorean As Boolean
        <DataMember> Public Property IsNativeHawaiian As Boolean
        <DataMember> Public Property IsOther As Boolean
        <DataMember> Public Property IsOtherAsian As Boolean
        <DataMember> Public Property IsOtherPacificIslander As Boolean
        <DataMember> Public Property IsRefused As Boolean
        <DataMember> Public Property IsSamoan As Boolean
        <DataMember> Public Property IsUnknown As Boolean
        <DataMember> Public Property IsVietnamese As Boolean
        <DataMember> Public Property IsWhite As Boolean
    End Class
End Namespace
