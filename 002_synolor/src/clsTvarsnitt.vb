''' <summary>
''' The cross-section: type, height and web width in metres.
''' </summary>
Public Class clsTvarsnitt
    Public Property Typ As enumTvarSnittsTyper = enumTvarSnittsTyper.eRegtangulart
    Public h As New clsFlyttal(0.1, 20, "0.000", 1)
    Public bw As New clsFlyttal(0.1, 50, "0.000", 1)

    Public Sub GenSection()
    End Sub
    Public Sub SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
    End Function
End Class
