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

Public Class clsConcrete
    Public Function fcdfat() As Single
    End Function
    Public Function fcdwfat() As Single
    End Function
    Public Function ny() As Single
    End Function
End Class
