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

    Public Sub SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
    End Function
End Class

Public Class clsConcrete
    Public Function fcdfat() As Single
    End Function
    Public Function fcdwfat() As Single
    End Function
    Public Function ny() As Single
    End Function
End Class
