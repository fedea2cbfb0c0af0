Namespace Global.MarriageLicenseModule.Domain
    ''' <summary>
    ''' The bride or the groom. POB and State are ids of State entries; RaceID, PrevEndReasonID and
    ''' Education are codes of their tables.
    ''' </summary>
    Public Class MarriageParty
        Public Property FirstName As String
        Public Property MiddleName As String
        Public Property LastName As String
        Public Property MaidenName As String
        Public Property GenderMale As Boolean
        Public Property DOB As Date?
        Public Property POB As Integer
        Public Property RaceID As Integer
        Public Property Education As Integer
        Public Property DecryptedSsn As String
        Public Property Street As String
        Public Property City As String
        Public Property State As Integer
        Public Property Zip As String
        Public Property IsFirstMarriage As Boolean
        Public Property PrevEndReasonID As Integer
        Public Property DateEnded As Date?
        Public Property PreviousMarriageLocation As String
        Public Property ParentsOfParty As New List(Of MarriagePartyParent)
    End Class

    Public Class MarriagePartyParent
        Public Property Type As TypeDefinition.ParentType
        Public Property FirstName As String
        Public Property MiddleName As String
        Public Property LastName As String
        Public Property MaidenName As String
        Public Property POB As Integer

        ''' <summary>
        ''' A parent is known when both its first and last name are given.
        ''' </summary>
        Public ReadOnly Property HasValidValues As Boolean
            Get
                Return Not String.IsNullOrEmpty(FirstName) AndAlso Not String.IsNullOrEmpty(LastName)
            End Get
        End Property
    End Class
End Namespace
