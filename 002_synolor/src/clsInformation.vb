Partial Public Class clsInformation
    Public Property BerId As String
    Public Property Position As String
    Public Property Projekt As String

    ''' <summary>
    ''' Reads the three identity texts; SetIndataParamId writes the same three keys, so the two must
    ''' stay paired key for key.
    ''' </summary>
    Private Sub GetIndataParamId()
        Projekt = synolorApp.InputParam.GetIndataParamText(enumInPar.eId_Projekt)
        Position = synolorApp.InputParam.GetIndataParamText(enumInPar.eId_Position)
        BerId = synolorApp.InputParam.GetIndataParamText(enumInPar.eId_Calc)
    End Sub
    ''' <summary>
    ''' BerId is stored under eId_Calc, the key GetIndataParamId reads it back from.
    ''' </summary>
    Private Sub SetIndataParamId()
        synolorApp.InputParam.SetIndataParamText(enumInPar.eId_Projekt, Projekt)
        synolorApp.InputParam.SetIndataParamText(enumInPar.eId_Position, Position)
        synolorApp.InputParam.SetIndataParamText(enumInPar.eId_Calc, BerId)
    End Sub
End Class
