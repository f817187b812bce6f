' Stand-in: nothing in the program reads what crack width and crack control would compute, so their Calc does nothing.
''' <summary>
''' What crack width and crack control share: their section forces and the effective creep ratio,
''' which goes into the input file under the part's own member.
''' </summary>
Public MustInherit Class clsSLSCrack_bas
    Public Force As clsSectionForce_bas
    Public Fieff As New clsFlyttal(0, 5, "0.00", 1)
    Private ReadOnly m_eFieff As enumInPar

    Protected Sub New(e As clsSectionForce_bas.enumType, eFieff As enumInPar)
        Force = New clsSectionForce_bas(e)
        m_eFieff = eFieff
    End Sub
    Public Sub SetIndataParam()
        ' The section forces go along only while Force.SetAndGetIndataParam is on.
        synolorApp.InputParam.SetIndataParamSingle(m_eFieff, Fieff.num)
        Force.SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
        Modifierad_SetIndataParam = Fieff.Modifierad()
        If Modifierad_SetIndataParam Then SetIndataParam()
    End Function
    Public Sub GetIndataParam()
        If synolorApp.InputParam.GetOmIndataDefinierat(m_eFieff) Then
            Fieff.num = synolorApp.InputParam.GetIndataParamSingle(m_eFieff)
        End If
        If Force.SetAndGetIndataParam Then Force.GetIndataParam()
    End Sub
End Class

Public Class clsSLSCrackWidth
    Inherits clsSLSCrack_bas
    Public Sub New()
        MyBase.New(clsSectionForce_bas.enumType.SLSCrackWidth, enumInPar.eParam_SLSCrackWidth_Fieff)
    End Sub
    Public Sub Calc(ULSBending As clsULSBending, SLSCrackControl As clsSLSCrackControl)
    End Sub
End Class

Public Class clsSLSCrackControl
    Inherits clsSLSCrack_bas
    Public Sub New()
        MyBase.New(clsSectionForce_bas.enumType.SLSCrackControl, enumInPar.eParam_SLSCrackControl_Fieff)
    End Sub
    Public Sub Calc(Lines As List(Of Integer), NoOfSections As Integer, CalcActual As clsAsActualBendingBuffer)
    End Sub
End Class
