' Stand-in: nothing in the program reads what crack width and crack control would compute, so their Calc does nothing.
Public Class clsSLSCrackWidth
    Public Force As New clsSectionForce_bas(clsSectionForce_bas.enumType.SLSCrackWidth)
    Public Fieff As New clsFlyttal(0, 5, "0.00", 1)

    Public Sub Calc(ULSBending As clsULSBending, SLSCrackControl As clsSLSCrackControl)
    End Sub
    Public Sub SetIndataParam()
        ' The section forces go along only while Force.SetAndGetIndataParam is on.
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_SLSCrackWidth_Fieff, Fieff.num)
        Force.SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
        Modifierad_SetIndataParam = Fieff.Modifierad()
        If Modifierad_SetIndataParam Then SetIndataParam()
    End Function
    Public Sub GetIndataParam()
        If synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eParam_SLSCrackWidth_Fieff) Then
            Fieff.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_SLSCrackWidth_Fieff)
        End If
        If Force.SetAndGetIndataParam Then Force.GetIndataParam()
    End Sub
End Class

Public Class clsSLSCrackControl
    Public Force As New clsSectionForce_bas(clsSectionForce_bas.enumType.SLSCrackControl)
    Public Fieff As New clsFlyttal(0, 5, "0.00", 1)

    Public Sub Calc(Lines As List(Of Integer), NoOfSections As Integer, CalcActual As clsAsActualBendingBuffer)
    End Sub
    Public Sub SetIndataParam()
        ' The section forces go along only while Force.SetAndGetIndataParam is on.
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_SLSCrackControl_Fieff, Fieff.num)
        Force.SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
        Modifierad_SetIndataParam = Fieff.Modifierad()
        If Modifierad_SetIndataParam Then SetIndataParam()
    End Function
    Public Sub GetIndataParam()
        If synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eParam_SLSCrackControl_Fieff) Then
            Fieff.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_SLSCrackControl_Fieff)
        End If
        If Force.SetAndGetIndataParam Then Force.GetIndataParam()
    End Sub
End Class
