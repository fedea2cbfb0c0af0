''' <summary>
''' Holds a result's package string, set by the constructor and replaceable afterwards through the
''' Package property, which reads and writes the same field.
''' </summary>
Public Class DocTypeResponse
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
