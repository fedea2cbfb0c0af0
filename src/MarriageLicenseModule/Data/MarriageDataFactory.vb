Imports MarriageLicenseModule.Domain
Imports MarriageLicenseModule.Domain.TypeDefinition

Namespace Global.MarriageLicenseModule.Data
    ''' <summary>
    ''' The marriage license module's validation tables, read from Validations.txt in the assembly.
    ''' </summary>
    Public Class MarriageDataFactory
        Private Shared ReadOnly _validations As Dictionary(Of (ValidationType, Integer), IValidator) = loadValidations()

        ''' <summary>
        ''' The entry of that type and id, or Nothing. The data file holds only active entries, so
        ''' includeInactive finds nothing more.
        ''' </summary>
        Public Shared Function GetSingleValidation(ByVal type As ValidationType, ByVal id As Integer, ByVal includeInactive As Boolean) As IValidator
            Dim entry As IValidator = Nothing
            _validations.TryGetValue((type, id), entry)
            Return entry
        End Function

        ''' <summary>
        ''' A license expires one year after its application.
        ''' </summary>
        Public Shared Function GetExpirationDate(ByVal applicationDate As Date) As Date
            Return applicationDate.AddYears(1)
        End Function

        ''' <summary>
        ''' Each line is type|id|code or export value|abbreviation|name.
        ''' </summary>
        Private Shared Function loadValidations() As Dictionary(Of (ValidationType, Integer), IValidator)
            Dim table As New Dictionary(Of (ValidationType, Integer), IValidator)
            Using reader As New StreamReader(GetType(MarriageDataFactory).Assembly.GetManifestResourceStream("MarriageLicenseModule.Data.Validations.txt"))
                Do Until reader.EndOfStream
                    Dim fields = reader.ReadLine().Split("|"c)
                    Dim type = [Enum].Parse(Of ValidationType)(fields(0))
                    Dim id = Integer.Parse(fields(1))
                    Dim value = Integer.Parse(fields(2))
                    Select Case type
                        Case ValidationType.State
                            table((type, id)) = New State With {.ID = id, .Code = value, .Abbreviation = fields(3), .FullName = fields(4)}
                        Case ValidationType.Race
                            table((type, id)) = New MarriageRace With {.ID = id, .ExportValue = value}
                        Case ValidationType.EndReason
                            table((type, id)) = New MarriageEndReason With {.ID = id, .ExportValue = value}
                    End Select
                Loop
            End Using
            Return table
        End Function
    End Class
End Namespace
