<Collection("synolor")>
Public Class CalcTests

    ''' <summary>
    ''' As at start, then one line of three sections 5 m apart (h 0.5 m, bw 1 m, NEd at mid-depth,
    ''' supports at the ends) with ULS and fatigue forces in kN and kNm, and its reinforcement. The
    ''' mid-span takes 400 kNm in ULS and 100 kNm permanent plus -20 to 80 kNm cyclic in fatigue.
    ''' </summary>
    Private Shared Function Model() As clsConcreteDesigner
        StartTests.Start().Dispose()
        Dim c As clsConcreteDesigner = synolorApp.Construction
        For s As Integer = 0 To 2
            c.Geometry.path.DataAccess(0, s, s.ToString("00"), s * 5.0!, 0.5!, 0.5!, 1.0!, -0.25!, s <> 1, "SAVE")
            Dim mid As Boolean = (s = 1)
            c.ULSBending.Force.AddMax(0, s, M(If(mid, 0, -200), If(mid, 400, 50)))
            c.ULSShear.Force.AddMax(0, s, V(If(mid, 50, 300)))
            With c.Fatigue
                .PermBending.AddMax(0, s, M(If(mid, 100, -80), If(mid, 100, -80)))
                .VarBending.AddMax(0, s, M(0, If(mid, 60, 0)))
                .CyclicBending.AddMax(0, s, M(If(mid, -20, -40), If(mid, 80, 10)))
                .PermShear.AddMax(0, s, M(0, 0, If(mid, 10, 100)))
                .VarShear.AddMax(0, s, M(0, 0, 20))
                .CyclicShear.AddMax(0, s, M(0, 0, 50))
            End With
        Next
        clsLines.desc.Add("L1")
        c.AddReinforcment()
        Return c
    End Function
    Private Shared Function M(Mmin As Single, Mmax As Single, Optional Vmax As Single = 0) As List(Of clsSectionForce_bas.structSectionForce_NMV)
        Return New List(Of clsSectionForce_bas.structSectionForce_NMV) From {New clsSectionForce_bas.structSectionForce_NMV With {.MEdmin = Mmin, .MEdmax = Mmax, .VEdmin = -Vmax, .VEdmax = Vmax}}
    End Function
    Private Shared Function V(Vmax As Single) As List(Of clsSectionShearForce_bas.structSectionForce_NMVV)
        Return New List(Of clsSectionShearForce_bas.structSectionForce_NMVV) From {New clsSectionShearForce_bas.structSectionForce_NMVV With {.VEdmin = -Vmax, .VEdmax = Vmax}}
    End Function

    ''' <summary>
    ''' Cracked steel stress by hand: bars As2 at d2 in tension, As1 at a1 below the compressed face,
    ''' bw x^2/2 + alfa As1 (x - a1) = alfa As2 (d2 - x), sigma = alfa M (d2 - x) / I,II.
    ''' </summary>
    Private Shared Function SigmaII(Mom As Double, bw As Double, As2 As Double, d2 As Double, As1 As Double, a1 As Double, alfa As Double) As Double
        Dim B As Double = alfa * (As1 + As2), C As Double = alfa * (As1 * a1 + As2 * d2)
        Dim x As Double = (-B + Math.Sqrt(B * B + 2 * bw * C)) / bw
        Dim I2 As Double = bw * x ^ 3 / 3 + alfa * As1 * (x - a1) ^ 2 + alfa * As2 * (d2 - x) ^ 2
        Return alfa * Mom * (d2 - x) / I2
    End Function

    <Fact>
    Sub Calculate_fills_the_fatigue_buffers_and_the_status_list()
        Dim c As clsConcreteDesigner = Model()
        For Each method As enumMethod In {enumMethod.eMethod_NN2Road_bridge, enumMethod.eMethod_NN3Railway_bridge}
            c.Fatigue.Metod = method
            c.Fatigue.StatusList.Clear()
            c.CheckModifierad(True)
            Assert.Equal(3, c.Fatigue.StatusList.Count)
        Next
        c.Fatigue.Metod = enumMethod.eMethod_Palmgren_Miner_rule
        c.Fatigue.SpanCykler.num = 100000000
        c.CheckModifierad(True)

        ' Mid-span, max envelope 100 + 80 kNm: the cracked bottom steel stress by hand.
        Dim d1, As1, d2, As2 As Single
        Assert.True(c.CurrentReinforcment.AsBending.CalcActual.DataAccess(1, d1, As1, d2, As2, "LOAD"))
        Dim v(5) As Single
        Assert.True(c.Fatigue.Bending.FatBendFile.DataAccess(0, 1, enumFatBendBuffer.eFatNN106, v(0), v(1), v(2), v(3), v(4), v(5), "LOAD"))
        Dim alfa As Double = c.BetongMaterial.Betong.Es / c.BetongMaterial.Betong.Ecm()
        Assert.Equal(SigmaII(0.18, 1, As2, d2, As1, 0.5 - d1, alfa), v(3), 1)
        Assert.Equal(Math.Abs(v(3) - v(4)), v(5), 3)

        Assert.Contains(enumFatStatus.Status_Fat_NN106_NOK, c.Fatigue.StatusList(1))
        c.Fatigue.SpanCykler.num = 100000
        c.CheckModifierad(True)
        Assert.DoesNotContain(enumFatStatus.Status_Fat_NN106_NOK, c.Fatigue.StatusList(1))
    End Sub

    <Fact>
    Sub Classification_with_higher_class_values_needs_more_reinforcement()
        Dim c As clsConcreteDesigner = Model()
        With c.Classification
            For s As Integer = 0 To 2
                .ClassA_Bending.AddMax(0, s, M(-50, 100))
                .ClassB_Bending.AddMax(0, s, M(-30, 80))
                .ClassA_Shear.AddMax(0, s, V(If(s = 1, 178, 60)))
                .ClassB_Shear.AddMax(0, s, V(40))
            Next
            .Calc.Value = True
            .ARef.num = 600 : .ANew_bending.num = 600
            .BRef.num = 400 : .BNew_bending.num = 400
        End With
        Dim AsBottom = Function() As Single
                           Dim d1, As1, d2, As2 As Single
                           c.CheckModifierad(True)
                           c.CurrentReinforcment.AsBending.CalcActual.DataAccess(1, d1, As1, d2, As2, "LOAD")
                           Return As2
                       End Function
        Dim AsRef As Single = AsBottom()
        Dim mid As New clsSectionForce_bas.structkeySectionForce With {.Line = 0, .Section = 1}
        Dim AswRef As Single = c.ShearBuffer_Ref.Asw(mid)
        c.Classification.ANew_bending.num = 900
        c.Classification.BNew_bending.num = 600
        Assert.True(AsBottom() > AsRef)
        ' The reference shear, 268 kN at mid-span just above VRd,c, rests on the reference bending.
        Assert.True(AswRef > 0)
        Assert.Equal(AswRef, c.ShearBuffer_Ref.Asw(mid))
        Assert.Equal(900.0!, synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Classification_ANew_bending))
        ' The reference list keeps the forces without traffic plus the unscaled class forces.
        Assert.Equal(0.58!, c.ULSBending_Ref.Force.GetRow(New clsSectionForce_bas.structkeySectionForce With {.Line = 0, .Section = 1}).MEdmax, 3)
    End Sub

    <Fact>
    Sub Fatigue_tension_side_is_found_on_the_sections_own_geometry()
        Dim c As clsConcreteDesigner = Model()
        ' Section 0, the first calculated: 400 kN compression at the top face (Nexc 0) and -20 kNm,
        ' constant, so the bottom is in tension and no stress range arises.
        c.Geometry.path.DataAccess(0, 0, "00", 0.0!, 0.5!, 0.5!, 1.0!, 0.0!, True, "SAVE")
        Dim key As New clsSectionForce_bas.structkeySectionForce With {.Line = 0, .Section = 0}
        c.Fatigue.PermBending.m_SectionForceList(key) = New clsSectionForce_bas.structSectionForce_NMV With {.NEdmin = -0.4, .MEdmin = -0.02, .NEdmax = -0.4, .MEdmax = -0.02}
        c.Fatigue.VarBending.m_SectionForceList(key) = Nothing
        c.Fatigue.CyclicBending.m_SectionForceList(key) = Nothing
        c.CheckModifierad(True)
        Dim v(5) As Single
        Assert.True(c.Fatigue.Bending.FatBendFile.DataAccess(0, 0, enumFatBendBuffer.eFatNN106, v(0), v(1), v(2), v(3), v(4), v(5), "LOAD"))
        Assert.Equal({0.0!, 0.0!}, {v(2), v(5)})
    End Sub

    <Fact>
    Sub A_model_with_no_lines_calculates_nothing()
        StartTests.Start().Dispose()
        Assert.False(synolorApp.Construction.CheckModifierad(True))
        synolorApp.Construction.AddReinforcment()
        synolorApp.Construction.CheckModifierad(True)
        Assert.Empty(synolorApp.Construction.Fatigue.StatusList)
    End Sub

    ''' <summary>
    ''' A 1 x 0.5 m section with 2000 mm2 at d 0.45 m on the tension side only.
    ''' </summary>
    <Fact>
    Sub Stress_states_uncracked_cracked_and_none()
        Dim s As New clsSectionConcreteSLS With {.Concrete = New clsConcrete, .Section = New clsTvarsnitt,
                                                  .AsTop = New clsReinforcementLayer, .AsBottom = New clsReinforcementLayer}
        s.AsBottom.Area = 0.002 : s.AsBottom.d = 0.45 : s.AsTop.d = 0.45
        Dim alfa As Double = s.Concrete.Es / s.Concrete.Ecm()
        Dim A As Double = 0.5 + alfa * 0.002
        Dim yg As Double = (0.125 + alfa * 0.002 * 0.45) / A
        Dim Iy As Double = 0.5 ^ 3 / 12 + 0.5 * (0.25 - yg) ^ 2 + alfa * 0.002 * (0.45 - yg) ^ 2

        Assert.Equal(enumSLSStatusCode.I, s.CrackControlFatigue(0, 0.03, 0.5, -0.25))
        Assert.Equal(0.03 * (0.5 - yg) / Iy, s.StdI.Sigmact, 3)
        Assert.Equal(-0.03 * yg / Iy, s.StdI.Sigmacc, 3)

        Assert.Equal(enumSLSStatusCode.II, s.CrackControlFatigue(0, 0.2, 0.5, -0.25))
        Assert.Equal(SigmaII(0.2, 1, 0.002, 0.45, 0, 0, alfa), s.StdII.Sigmast, 2)
        Assert.Equal(0, s.StdII.Sigmact)
        Assert.True(s.StdII.Sigmacc < 0)
        ' Hogging: the same bars at the top give the same stress, the top now the tension side.
        s.AsTop.Area = 0.002 : s.AsBottom.Area = 0
        Assert.Equal(enumSectionTensionSide.eTop, s.TensionSide(0, -0.2, 0.5, -0.25))
        Assert.Equal(enumSLSStatusCode.II, s.CrackControlFatigue(0, -0.2, 0.5, -0.25))
        Assert.Equal(SigmaII(0.2, 1, 0.002, 0.45, 0, 0, alfa), s.StdII.Sigmast, 2)

        ' 5 MN tension at mid-depth cannot be carried by one layer of bars.
        s.AsTop.Area = 0 : s.AsBottom.Area = 0.002
        Assert.Equal(enumSLSStatusCode.III, s.CrackControlFatigue(5, 0, 0.5, -0.25))
    End Sub

    <Fact>
    Sub SN_limits_and_fatigue_strengths()
        Dim bars As New clsReinforcementLayer
        Assert.Equal(141.3, bars.DeltaFst(1000000), 1)
        Assert.Equal(162.5 * 10 ^ (1 / 5) / 1.15, bars.DeltaFst(100000), 1)
        Assert.Equal(162.5 * 0.01 ^ (1 / 9) / 1.15, bars.DeltaFst(100000000), 1)
        Dim stirrup As New clsStirrup With {.BockningsRadie = 0.064, .Diameter = 0.016, .Reduction_bent_bars = True}
        Assert.Equal((0.35 + 0.026 * 4) * 141.3, stirrup.DeltaSigmaRsk(1000000), 1)
        stirrup.Reduction_bent_bars = False
        Assert.Equal(141.3, stirrup.DeltaSigmaRsk(1000000), 1)

        Dim c35 As New clsConcrete
        Assert.Equal(0.85 * 35 / 1.5 * (1 - 35 / 250), c35.fcdfat(), 2)
        Assert.Equal(0.6 * (1 - 35 / 250), c35.ny(), 3)
        Assert.Equal(0.516 * 17.057, c35.fcdwfat(), 2)
    End Sub
End Class
