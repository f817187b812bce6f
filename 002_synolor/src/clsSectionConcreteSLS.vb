''' <summary>
''' A section under service and fatigue loads: stresses in MPa of state I (uncracked) in StdI and
''' state II (cracked) in StdII.
''' </summary>
Public Class clsSectionConcreteSLS
    Public Concrete As clsConcrete
    Public Section As clsTvarsnitt
    Public AsTop As clsReinforcementLayer
    Public AsBottom As clsReinforcementLayer
    Public matt As typeSectionGeometry
    Public fiEff As Single
    Public StdI As New clsStressState
    Public StdII As New clsStressState

    Public Sub New()
    End Sub

    Public Function TensionSide(NEd As Single, MEd As Single, h As Single, en As Single) As enumSectionTensionSide
    End Function
    Public Function CrackControlFatigue(NEd As Single, MEd As Single, h As Single, en As Single) As enumSLSStatusCode
    End Function
End Class

Public Class clsSectionConcreteULS
End Class

Public Class clsStressState
    Public Sigmact As Single
    Public Sigmacc As Single
    Public Sigmast As Single
    Public Sigmasc As Single
End Class

''' <summary>
''' A layer of bending reinforcement: area (m2/m) and effective depth (m).
''' </summary>
Public Class clsReinforcementLayer
    Public Area As Single
    Public d As Single

    Public Function DeltaFst(N As Single) As Single
    End Function
End Class

Public Class clsStirrup
    Public Property BockningsRadie As Single
    Public Property Reduction_bent_bars As Boolean
    Public Property TetaDeg As Single

    Public Function DeltaSigmaRsk(SpanCykler As Single) As Single
    End Function
End Class
