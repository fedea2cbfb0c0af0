''' <summary>
''' Wraps the package string passed to the constructor; the Package property reads and replaces that
''' same stored value afterwards.
''' </summary>
Public Class RecordedPackageResponse
    Inherits AResult

    Public Property [Package]() As String
        Get
            Return m_Package
        End Get
        Set(value As String)
            m_Package = value
        End Set
    End Property
    Private m_Package As String

    Public Sub New(package As String)
        Me.m_Package = package
    End Sub
End Class
