''' <summary>
''' Pairs a package string with credentials: the ARequest constructor receives username and password
''' before the package is stored behind the Package property.
''' </summary>
Public Class RecordedPackageRequest
    Inherits ARequest

    Public Property Package() As String
        Get
            Return m_Package
        End Get
        Set(value As String)
            m_Package = value
        End Set
    End Property
    Private m_Package As String

    Public Sub New(package As String, username As String, password As String)
        MyBase.New(username, password)
        Me.m_Package = package
    End Sub
End Class
