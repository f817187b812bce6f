''' <summary>
''' Design parameters: crack widths in metres (shown in mm), angles in degrees.
''' </summary>
Public Class clsParametrar
    Public kt As New clsFlyttal(0.4, 0.6, "0.0", 0.4)
    Public wkmaxOk As New clsFlyttal(0.00005, 0.001, "0.00", 0.0002)
    Public wkmaxUk As New clsFlyttal(0.00005, 0.001, "0.00", 0.0002)
    Public ZetaOk As New clsFlyttal(0, 1, "0.00", 1)
    Public ZetaUk As New clsFlyttal(0, 1, "0.00", 1)
    Public BetaBygel As New clsFlyttal(45, 90, "#0", 90)
    Public Teta As New clsFlyttal(21.8, 45, "#0.0", 45)
    Public SkarPerBygel As New clsFlyttal(1, 20, "0", 2)

    Public Sub SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
    End Function
End Class

Public Class clsAntalJarnPerLager
    Public Sub SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
    End Function
End Class

Public Class clsMiljo
    Public Sub SetIndataParam()
    End Sub
End Class
