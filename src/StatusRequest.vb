''' <summary>
''' Takes a package id plus credentials; the constructor fills only PackageId, so Package stays
''' Nothing until a caller sets it. Username and password reach the ARequest constructor before the
''' id is stored.
''' </summary>
Public Class StatusRequest
    Inherits ARequest

    Public Property Package() As String
        Get
            Return m_package
        End Get
        Set(value As String)
            m_package = value
        End Set
    End Property
    Private m_package As String

    Public Property PackageId() As String
        Get
            Return m_packageId
        End Get
        Set(value As String)
            m_packageId = value
        End Set
    End Property
    Private m_packageId As String

    Public Sub New(packageId As String, username As String, password As String)
        MyBase.New(username, password)
        Me.m_packageId = packageId
    End Sub
End Class
