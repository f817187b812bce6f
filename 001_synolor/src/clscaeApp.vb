''' <summary>
''' Extends clscaeApp_bas with one clsImport, reached through Construction.
''' </summary>
Public Class clscaeApp
    Inherits clscaeApp_bas

    Public Construction As New clsImport
End Class
