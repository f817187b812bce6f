''' <summary>
''' The reference that stirrup ranges are measured from.
''' </summary>
Public Class clsRef
    Public eRef As Integer
    Public xRef As Single

    Public Sub New()
    End Sub
End Class
