''' <summary>
''' Output formats a Send call can request from a conversion; None is 0.
''' </summary>
Public Enum ConversionType
    None
    CSV
    XML
    Text
    MultiCSV
    MultiText
    DefinedType
End Enum
