''' <summary>
''' Signature for a function that maps one string to a formatted string.
''' </summary>
Public Delegate Function FilterMethod(ByVal valueToFormat As String) As String
