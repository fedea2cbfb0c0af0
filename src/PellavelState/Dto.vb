' Enums exchanged with the marriage-license web service as data contracts. Each one sits in the
' same contract namespace, with its contract name equal to the enum name. A member travels as its
' name or, where one is given, its EnumMember Value. The explicit numbers fix each member's
' integer value. Renaming a member that has no Value, or editing any Value text, changes what goes
' over the wire. Unset fields fall to the member numbered 0.
Namespace PellavelState

''' <summary>
''' Marked as tool-generated; any edit should keep names, values and numbers in step with the
''' service's contract.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),
 System.Runtime.Serialization.DataContractAttribute(Name:="CeremonyType", [Namespace]:="http://schemas.datacontract.org/2004/07/WebSite.WcfServices.Marriage.Dto")>
Public Enum CeremonyType

    ''' <summary>
    ''' With no Value given, the member name itself, here Civil, is the serialized text.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>
    Civil = 0

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Religious = 1

    ''' <summary>
    ''' Unknown is an ordinary member, not the default; an unset CeremonyType is Civil (0).
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>
    Unknown = 2
End Enum

''' <summary>
''' Twenty-three counties numbered 0 to 22 in declaration order, not alphabetical order.
''' </summary>
<System.Runtime.Serialization.DataContractAttribute(Name:="County", [Namespace]:="http://schemas.datacontract.org/2004/07/WebSite.WcfServices.Marriage.Dto"),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")>
Public Enum County

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Natrona = 0

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Laramie = 1

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Sheridan = 2

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Sweetwater = 3

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Albany = 4

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Carbon = 5

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Goshen = 6

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Platte = 7

    ''' <summary>
    ''' The Value carries the space that the identifier cannot hold, so BigHorn is sent as Big Horn.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute(Value:="Big Horn")>
    BigHorn = 8

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Fremont = 9

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Park = 10

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Lincoln = 11

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Converse = 12

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Niobrara = 13

    ''' <summary>
    ''' Same pattern as BigHorn: HotSprings is sent as Hot Springs.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute(Value:="Hot Springs")>
    HotSprings = 14

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Johnson = 15

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Campbell = 16

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Crook = 17

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Uinta = 18

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Washakie = 19

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Weston = 20

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Teton = 21

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Sublette = 22
End Enum

''' <summary>
''' Levels 0 to 11. Identifiers drop spaces and punctuation, and the first two start with an
''' underscore because an identifier cannot begin with a digit. The Value texts, not the names, are
''' the wire strings.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),
 System.Runtime.Serialization.DataContractAttribute(Name:="Education", [Namespace]:="http://schemas.datacontract.org/2004/07/WebSite.WcfServices.Marriage.Dto")>
Public Enum Education

    <System.Runtime.Serialization.EnumMemberAttribute(Value:="8th grade or less")>
    _8thgradeorless = 0

    <System.Runtime.Serialization.EnumMemberAttribute(Value:="9th through 12th grade; no diploma")>
    _9ththrough12thgradenodiploma = 1

    <System.Runtime.Serialization.EnumMemberAttribute(Value:="High school graduate or GED completed")>
    HighschoolgraduateorGEDcompleted = 2

    <System.Runtime.Serialization.EnumMemberAttribute(Value:="Some college credit, but no degree")>
    Somecollegecreditbutnodegree = 3

    <System.Runtime.Serialization.EnumMemberAttribute(Value:="Associate degree (e.g. AA, AS)")>
    AssociatedegreeegAAAS = 4

    <System.Runtime.Serialization.EnumMemberAttribute(Value:="Bachelor's degree (e.g. BA, BS)")>
    BachelorsdegreeegBABS = 5

    <System.Runtime.Serialization.EnumMemberAttribute(Value:="Master's degree (e.g. MA, MS, MEng, MEd, MSW, MBA)")>
    MastersdegreeegMAMSMEngMEdMSWMBA = 6

    ''' <summary>
    ''' The two literals joined with &amp; _ form a single constant string ending in the closing
    ''' parenthesis.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute(Value:="Doctorate (e.g. PhD, EdD) or Professional degree (e.g. MD, DDS, DVM, LLB, JD" & _
        ")")>
    DoctorateegPhDEdDorProfessionaldegreeegMDDDSDVMLLBJD = 7

    ''' <summary>
    ''' Refused and Unknown have no Value, so their names are sent as they are.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>
    Refused = 8

    <System.Runtime.Serialization.EnumMemberAttribute(Value:="Not Obtainable")>
    NotObtainable = 9

    ''' <summary>
    ''' Unknown is 10, so an unset Education is _8thgradeorless (0), not Unknown.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>
    Unknown = 10

    <System.Runtime.Serialization.EnumMemberAttribute(Value:="Not Classifiable")>
    NotClassifiable = 11
End Enum

''' <summary>
''' Four statuses numbered 0 to 3.
''' </summary>
<System.Runtime.Serialization.DataContractAttribute(Name:="MaritalStatus", [Namespace]:="http://schemas.datacontract.org/2004/07/WebSite.WcfServices.Marriage.Dto"),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")>
Public Enum MaritalStatus

    ''' <summary>
    ''' Brackets are needed because Single is a VB keyword; the wire text stays Single.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>
    [Single] = 0

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Widowed = 1

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Divorced = 2

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Annulment = 3
End Enum

''' <summary>
''' Name suffixes 0 to 11, each sent under its member name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),
 System.Runtime.Serialization.DataContractAttribute(Name:="Suffix", [Namespace]:="http://schemas.datacontract.org/2004/07/WebSite.WcfServices.Marriage.Dto")>
Public Enum Suffix

    ''' <summary>
    ''' None is 0, so an unset Suffix defaults to None.
    ''' </summary>
    <System.Runtime.Serialization.EnumMemberAttribute()>
    None = 0

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Jr = 1

    <System.Runtime.Serialization.EnumMemberAttribute()>
    Sr = 2

    <System.Runtime.Serialization.EnumMemberAttribute()>
    II = 3

    <System.Runtime.Serialization.EnumMemberAttribute()>
    III = 4

    <System.Runtime.Serialization.EnumMemberAttribute()>
    IV = 5

    <System.Runtime.Serialization.EnumMemberAttribute()>
    V = 6

    <System.Runtime.Serialization.EnumMemberAttribute()>
    VI = 7

    <System.Runtime.Serialization.EnumMemberAttribute()>
    VII = 8

    <System.Runtime.Serialization.EnumMemberAttribute()>
    VIII = 9

    <System.Runtime.Serialization.EnumMemberAttribute()>
    IX = 10

    <System.Runtime.Serialization.EnumMemberAttribute()>
    X = 11
End Enum
End Namespace
