''' <summary>
''' Result object whose Package string starts as String.Empty rather than Nothing, so it reads as
''' empty until a value is assigned.
''' </summary>
Public Class ERecordingResult
    Inherits AResult

    Public Property [Package]() As String
        Get
            Return m_priaPackage
        End Get
        Set(value As String)
            m_priaPackage = value
        End Set
    End Property
    Private m_priaPackage As String

    Public Sub New()
        m_priaPackage = String.Empty
    End Sub

End Class
