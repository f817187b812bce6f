Public Class clsConcreteMaterial
    Public Enum enumAl
        eCalc
        e07d
        e05d
        e12d
    End Enum
    Public Betong As New clsConcrete
    Public Property eAl As enumAl = enumAl.eCalc
    Public islbrqd As New clsCheckJN
    ''' <summary>
    ''' eAl as last checked by Modifierad_SetIndataParam.
    ''' </summary>
    Private m_eAlChecked As enumAl = enumAl.eCalc

    Public Sub SetIndataParam()
        synolorApp.InputParam.SetIndataParamInteger(enumInPar.eParam_Betong_Al, eAl)
        synolorApp.InputParam.SetIndataParamText(enumInPar.eParam_Betong_lbrqd, islbrqd.ValueJN)
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
        Modifierad_SetIndataParam = islbrqd.Modifierad() Or eAl <> m_eAlChecked
        m_eAlChecked = eAl
        If Modifierad_SetIndataParam Then SetIndataParam()
    End Function
    ''' <summary>
    ''' A file without these values leaves the defaults as they are.
    ''' </summary>
    Public Sub GetIndataParam()
        If Not synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eParam_Betong_Al) Then Exit Sub
        eAl = CType(synolorApp.InputParam.GetIndataParamInteger(enumInPar.eParam_Betong_Al), enumAl)
        islbrqd.ValueJN = synolorApp.InputParam.GetIndataParamText(enumInPar.eParam_Betong_lbrqd)
    End Sub
End Class

''' <summary>
''' The program's plain material defaults, in MPa and m: concrete C35/45, steel B500 with Es 200 GPa,
''' bar centres 50 mm inside each face. The EC2 strengths follow from them (alpha cc 1, gamma c 1.5,
''' gamma s 1.15).
''' </summary>
Public Class clsConcrete
    Public fck As Single = 35
    Public fyk As Single = 500
    Public Es As Single = 200000
    Public Cover As Single = 0.05

    Public Function fcd() As Single
        Return fck / 1.5!
    End Function
    Public Function fyd() As Single
        Return fyk / 1.15!
    End Function
    Public Function fctm() As Single
        Return CSng(0.3 * fck ^ (2 / 3))
    End Function
    Public Function Ecm() As Single
        Return CSng(22000 * ((fck + 8) / 10) ^ 0.3)
    End Function
    ''' <summary>
    ''' fcd,fat = k1 * beta cc * fcd * (1 - fck/250) with k1 0.85 and beta cc 1 (EC2 6.76): 17.06 for
    ''' C35/45.
    ''' </summary>
    Public Function fcdfat() As Single
        Return 0.85! * 1 * fcd() * (1 - fck / 250)
    End Function
    ''' <summary>
    ''' The strut strength fcdw,fat = nu * fcd,fat (EC2 6.8.7(4)).
    ''' </summary>
    Public Function fcdwfat() As Single
        Return ny() * fcdfat()
    End Function
    ''' <summary>
    ''' nu = 0.6 * (1 - fck/250) (EC2 6.6N).
    ''' </summary>
    Public Function ny() As Single
        Return 0.6! * (1 - fck / 250)
    End Function
End Class
