''' <summary>
''' The base of every export result and every e-recording response.
''' </summary>
Public MustInherit Class AResult
End Class
