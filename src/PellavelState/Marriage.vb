' Defines the marriage record that is exchanged over the data-contract serializer. Each piece of
' the record is held in a private backing field and exposed through a plain property with no
' checks, and only the properties marked as data members are written or read. Values are not
' derived here: PellavelStateConverter creates one instance per license and fills every property.
' ExtensionData carries any elements the contract does not define, so a record read and then
' written again keeps them.
Namespace PellavelState
    ''' <summary>
    ''' The contract name and namespace given here decide the XML element name and namespace on the
    ''' wire, not the .NET class name. A peer must use the same pair, or the serializer will not
    ''' match the type. DebuggerStepThrough makes the debugger skip over these accessors.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"), _
    System.Runtime.Serialization.DataContractAttribute(Name:="Marriage", [Namespace]:="http://schemas.datacontract.org/2004/07/WebSite.WcfServices.Marriage.Dto")> _
    Public Class Marriage
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        ''' <summary>
        ''' The serializer fills this field with elements it does not recognise and writes them back
        ''' out on serialization. Nothing else in the shown code reads or changes it.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        Private BrideField As Participant
        Private CeremonySignatureField As Signature
        Private CeremonyTypeField As CeremonyType
        ''' <summary>
        ''' Date is a value type, so this member and LicenseExpirationDateField can never be
        ''' Nothing. The converter stores Date.MinValue when no ceremony date is known.
        ''' </summary>
        Private DateOfCeremonyField As Date
        Private GroomField As Participant
        Private IssuingCountyField As County
        Private LicenseExpirationDateField As Date
        Private LicenseSignatureField As Signature
        Private LocalFileNumberField As String
        Private OfficiantField As Officiant
        Private PlaceOfMarriageField As Location
        Private Witness1Field As Witness
        Private Witness2Field As Witness

        ''' <summary>
        ''' Gets or sets the structure that contains extra data.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        ''' <summary>
        ''' Every member uses IsRequired:=True with EmitDefaultValue left at its default of True. As
        ''' a result, deserializing input that lacks any one of these elements throws a
        ''' SerializationException. On output every element is written, and a reference that is
        ''' Nothing appears as a nil element. No Order is set, so members are written in
        ''' alphabetical order of their names.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property Bride() As Participant
            Get
                Return Me.BrideField
            End Get
            Set(ByVal value As Participant)
                Me.BrideField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property CeremonySignature() As Signature
            Get
                Return Me.CeremonySignatureField
            End Get
            Set(ByVal value As Signature)
                Me.CeremonySignatureField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property CeremonyType() As CeremonyType
            Get
                Return Me.CeremonyTypeField
            End Get
            Set(ByVal value As CeremonyType)
                Me.CeremonyTypeField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property DateOfCeremony() As Date
            Get
                Return Me.DateOfCeremonyField
            End Get
            Set(ByVal value As Date)
                Me.DateOfCeremonyField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property Groom() As Participant
            Get
                Return Me.GroomField
            End Get
            Set(ByVal value As Participant)
                Me.GroomField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property IssuingCounty() As County
            Get
                Return Me.IssuingCountyField
            End Get
            Set(ByVal value As County)
                Me.IssuingCountyField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property LicenseExpirationDate() As Date
            Get
                Return Me.LicenseExpirationDateField
            End Get
            Set(ByVal value As Date)
                Me.LicenseExpirationDateField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property LicenseSignature() As Signature
            Get
                Return Me.LicenseSignatureField
            End Get
            Set(ByVal value As Signature)
                Me.LicenseSignatureField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property LocalFileNumber() As String
            Get
                Return Me.LocalFileNumberField
            End Get
            Set(ByVal value As String)
                Me.LocalFileNumberField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property Officiant() As Officiant
            Get
                Return Me.OfficiantField
            End Get
            Set(ByVal value As Officiant)
                Me.OfficiantField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property PlaceOfMarriage() As Location
            Get
                Return Me.PlaceOfMarriageField
            End Get
            Set(ByVal value As Location)
                Me.PlaceOfMarriageField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property Witness1() As Witness
            Get
                Return Me.Witness1Field
            End Get
            Set(ByVal value As Witness)
                Me.Witness1Field = value
            End Set
        End Property

        ''' <summary>
        ''' The converter leaves this Nothing when a license has fewer than two witnesses, so it is
        ''' sent as a nil element rather than being left out.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property Witness2() As Witness
            Get
                Return Me.Witness2Field
            End Get
            Set(ByVal value As Witness)
                Me.Witness2Field = value
            End Set
        End Property


    End Class

End Namespace
