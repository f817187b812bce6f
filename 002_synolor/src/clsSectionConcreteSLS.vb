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

    ''' <summary>
    ''' The face that MEd and NEd (tension positive, acting en below the top face, en negative) put in
    ''' tension, from the moment about mid-depth; a positive moment stretches the bottom.
    ''' </summary>
    Public Function TensionSide(NEd As Single, MEd As Single, h As Single, en As Single) As enumSectionTensionSide
        If MEd - NEd * (en + h / 2) >= 0 Then Return enumSectionTensionSide.eBottom
        Return enumSectionTensionSide.eTop
    End Function

    ''' <summary>
    ''' Stresses for NEd (MN, tension positive, at en) and MEd (MNm) on the section bw x h with AsTop
    ''' and AsBottom (each d from the opposite face), steel stresses as alfa = Es/Ecm * (1 + fiEff)
    ''' times the concrete strain. State I (uncracked, bars transformed) is kept while the concrete
    ''' tension stays under fctm; state II ignores concrete in tension; III when no cracked state is
    ''' in equilibrium. The work is done with the section turned so that its tension face is at the
    ''' depth h, the compression face at 0.
    ''' </summary>
    Public Function CrackControlFatigue(NEd As Single, MEd As Single, h As Single, en As Single) As enumSLSStatusCode
        Dim bottom As Boolean = TensionSide(NEd, MEd, h, en) = enumSectionTensionSide.eBottom
        Dim bw As Double = Section.bw.num
        Dim alfa As Double = Concrete.Es / Concrete.Ecm() * (1 + fiEff)
        Dim Ast As Double = If(bottom, AsBottom, AsTop).Area
        Dim yt As Double = If(bottom, AsBottom, AsTop).d
        Dim Asc As Double = If(bottom, AsTop, AsBottom).Area
        Dim yc As Double = h - If(bottom, AsTop, AsBottom).d
        Dim yN As Double = If(bottom, -en, h + en)
        Dim M As Double = If(bottom, MEd, -MEd)

        Dim A As Double = bw * h + alfa * (Ast + Asc)
        Dim yg As Double = (bw * h * h / 2 + alfa * (Ast * yt + Asc * yc)) / A
        Dim Iy As Double = bw * h ^ 3 / 12 + bw * h * (h / 2 - yg) ^ 2 + alfa * (Ast * (yt - yg) ^ 2 + Asc * (yc - yg) ^ 2)
        Dim SigmaI = Function(y As Double) NEd / A + (M + NEd * (yN - yg)) * (y - yg) / Iy
        SetStresses(StdI, SigmaI(h), SigmaI(0), alfa * SigmaI(yt), alfa * SigmaI(yc))
        If Math.Max(SigmaI(0), SigmaI(h)) <= Concrete.fctm() Then Return enumSLSStatusCode.I

        ' Cracked: the stress is Ek * (y - x) with the neutral axis at x; the concrete above x takes
        ' compression. F and G are the force and the moment about yN per unit Ek, so x makes
        ' NEd * G = M * F (Res = 0); the first x from the compression face down with Ek > 0 is taken.
        Dim F = Function(x As Double) bw * (Math.Max(x, 0) ^ 2 / 2 - x * Math.Max(x, 0)) + alfa * (Ast * (yt - x) + Asc * (yc - x))
        Dim G = Function(x As Double)
                    Dim xc As Double = Math.Max(x, 0)
                    Return bw * (xc ^ 3 / 3 - (x + yN) * xc ^ 2 / 2 + x * yN * xc) + alfa * (Ast * (yt - x) * (yt - yN) + Asc * (yc - x) * (yc - yN))
                End Function
        Dim Res = Function(x As Double) NEd * G(x) - M * F(x)
        Dim xa As Double = h
        For i As Integer = 1 To 2000
            Dim xb As Double = h - i * h / 100
            If Res(xa) * Res(xb) <= 0 Then
                Dim lo As Double = xb, hi As Double = xa
                For j As Integer = 1 To 60
                    Dim xm As Double = (lo + hi) / 2
                    If Res(lo) * Res(xm) <= 0 Then hi = xm Else lo = xm
                Next
                Dim x As Double = (lo + hi) / 2
                Dim Ek As Double = (NEd * F(x) + M * G(x)) / (F(x) ^ 2 + G(x) ^ 2)
                If Ek > 0 Then
                    SetStresses(StdII, 0, -Ek * Math.Max(x, 0), alfa * Ek * (yt - x), alfa * Ek * (yc - x))
                    Return enumSLSStatusCode.II
                End If
            End If
            xa = xb
        Next
        Return enumSLSStatusCode.III
    End Function

    Private Sub SetStresses(std As clsStressState, Sigmact As Double, Sigmacc As Double, Sigmast As Double, Sigmasc As Double)
        std.Sigmact = CSng(Sigmact)
        std.Sigmacc = CSng(Sigmacc)
        std.Sigmast = CSng(Sigmast)
        std.Sigmasc = CSng(Sigmasc)
    End Sub
End Class

Public Class clsSectionConcreteULS
End Class

''' <summary>
''' Stresses in MPa, tension positive: concrete at the tension and compression faces, steel of the
''' tension-side and compression-side bars.
''' </summary>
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

    ''' <summary>
    ''' The permissible stress range in MPa at N cycles, DeltaSigmaRsk(N) / gamma s,fat, for straight
    ''' bars: 162.5 MPa at N* = 10^6 on an S-N curve of slope k1 = 5 below N* and k2 = 9 above, gamma
    ''' s,fat 1.15. 10^6 cycles give 141.3 MPa.
    ''' </summary>
    Public Function DeltaFst(N As Single) As Single
        Return CSng(162.5 * (1000000.0 / N) ^ (1 / If(N < 1000000.0!, 5, 9)) / 1.15)
    End Function
End Class

''' <summary>
''' The stirrups: strut angle in degrees, bar diameter and mandrel diameter in m.
''' </summary>
Public Class clsStirrup
    Public Property BockningsRadie As Single
    Public Property Reduction_bent_bars As Boolean
    Public Property TetaDeg As Single
    Public Property Diameter As Single

    ''' <summary>
    ''' The straight-bar range of DeltaFst, for bent bars times zeta = 0.35 + 0.026 * D / diameter (at
    ''' most 1) with D the mandrel diameter BockningsRadie.
    ''' </summary>
    Public Function DeltaSigmaRsk(SpanCykler As Single) As Single
        Dim zeta As Single = 1
        If Reduction_bent_bars Then zeta = Math.Min(1, 0.35! + 0.026! * BockningsRadie / Diameter)
        Return zeta * New clsReinforcementLayer().DeltaFst(SpanCykler)
    End Function
End Class
