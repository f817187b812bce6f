Partial Public Class clsInformation
    Public Property BerId As String
    Public Property Position As String
    Public Property Projekt As String
End Class
