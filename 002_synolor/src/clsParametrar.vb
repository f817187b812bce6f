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
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_kt, kt.num)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_wkmaxOk, wkmaxOk.num)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_wkmaxUk, wkmaxUk.num)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_ZetaOk, ZetaOk.num)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_ZetaUk, ZetaUk.num)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_BetaBygel, BetaBygel.num)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Teta, Teta.num)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_SkarPerBygel, SkarPerBygel.num)
    End Sub
    ''' <summary>
    ''' Or, not OrElse, so every field's change flag is read and cleared.
    ''' </summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        Modifierad_SetIndataParam = kt.Modifierad() Or wkmaxOk.Modifierad() Or wkmaxUk.Modifierad() Or
                                    ZetaOk.Modifierad() Or ZetaUk.Modifierad() Or BetaBygel.Modifierad() Or
                                    Teta.Modifierad() Or SkarPerBygel.Modifierad()
        If Modifierad_SetIndataParam Then SetIndataParam()
    End Function
    ''' <summary>
    ''' The values are written together, so a file without kt (written before these members
    ''' existed) leaves every default as it is.
    ''' </summary>
    Public Sub GetIndataParam()
        If Not synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eParam_kt) Then Exit Sub
        kt.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_kt)
        wkmaxOk.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_wkmaxOk)
        wkmaxUk.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_wkmaxUk)
        ZetaOk.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_ZetaOk)
        ZetaUk.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_ZetaUk)
        BetaBygel.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_BetaBygel)
        Teta.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Teta)
        SkarPerBygel.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_SkarPerBygel)
    End Sub
End Class

''' <summary>
''' Has no values of its own: writes nothing and is never modified.
''' </summary>
Public Class clsAntalJarnPerLager
    Public Sub SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
        Return False
    End Function
End Class

''' <summary>
''' Has no values of its own: writes nothing.
''' </summary>
Public Class clsMiljo
    Public Sub SetIndataParam()
    End Sub
End Class
