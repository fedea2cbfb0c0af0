''' <summary>
''' Takes a package id plus credentials; the constructor fills only PackageId, so Package stays
''' Nothing until a caller sets it. Username and password reach the ARequest constructor before the
''' id is stored.
''' </summary>
Public Class RejectedPackageRequest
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

    Public Property PackageId() As String
        Get
            Return m_PackageId
        End Get
        Set(value As String)
            m_PackageId = value
        End Set
    End Property
    Private m_PackageId As String

    Public Sub New(packageId As String, username As String, password As String)
        MyBase.New(username, password)
        Me.m_PackageId = packageId
    End Sub
End Class
