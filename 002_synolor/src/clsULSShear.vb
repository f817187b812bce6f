Public Class clsULSShear
    Public Force As New clsSectionShearForce_bas(clsSectionShearForce_bas.enumType.ULSShear)
    Private m_ePathType As enumPathType
    Private m_DimConcrete As clsSectionConcreteULS

    Public Sub New(e As enumPathType, DimConcrete As clsSectionConcreteULS)
        m_ePathType = e
        m_DimConcrete = DimConcrete
    End Sub

    ''' <summary>
    ''' The stirrups every section of the lines needs with the bending reinforcement ULS bending
    ''' asks for, into ShearBuffer.Asw.
    ''' </summary>
    Public Sub Calc(Lines As List(Of Integer), ULSBending As clsULSBending, ShearBuffer As clsShearBuffer)
        Dim req As clsULSBending.structAsReq
        Dim VRdc, Asw As Single
        For Each pair As KeyValuePair(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce) In Force.SectionForceList
            If Lines.Contains(pair.Key.Line) AndAlso ULSBending.AsReq.TryGetValue(pair.Key, req) Then
                If pair.Value.MEd >= 0 Then
                    Design(pair.Key, pair.Value, req.dBottom, req.AsBottom, VRdc, Asw)
                Else
                    Design(pair.Key, pair.Value, req.dTop, req.AsTop, VRdc, Asw)
                End If
                ShearBuffer.Asw(pair.Key) = Asw
            End If
        Next
    End Sub
    ''' <summary>
    ''' The same for a reinforcement's sections with its actual bending bars; each section also gets
    ''' an AsShear row: effective depth, VRd,c, the stirrup angle alpha and the stirrups needed.
    ''' </summary>
    Public Sub Calc(Lines As List(Of Integer), NoOfSections As Integer, CalcActual As clsAsActualBendingBuffer,
                    AsShear As clsAsShear, ShearBuffer As clsShearBuffer, ShearDimList As clsShearDimList)
        Dim f As clsSectionShearForce_bas.structSectionShearForce
        Dim d1, As1, d2, As2, d, VRdc, Asw As Single
        Dim alpha As Single = synolorApp.Construction.Parametrar.BetaBygel.num
        For Each iLine As Integer In Lines
            For iSection As Integer = 0 To NoOfSections - 1
                Dim key As New clsSectionForce_bas.structkeySectionForce With {.Line = iLine, .Section = iSection}
                If Force.SectionForceList.TryGetValue(key, f) AndAlso CalcActual.DataAccess(iSection, d1, As1, d2, As2, "LOAD") Then
                    d = If(f.MEd >= 0, d2, d1)
                    Design(key, f, d, If(f.MEd >= 0, As2, As1), VRdc, Asw)
                    AsShear.DataAccess(iLine, iSection, d, VRdc, alpha, Asw, "SAVE")
                    ShearBuffer.Asw(key) = Asw
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' VRd,max = bw z nu fcd (cot theta + cot alpha)/(1 + cot^2 theta) in MN with z = 0.9 d (EC2
    ''' 6.14), theta and the stirrup angle alpha from Parametrar.
    ''' </summary>
    Public Function VRdmax(bw As Single, d As Single) As Single
        With synolorApp.Construction
            Dim cotTeta As Double = Cot(.Parametrar.Teta.num)
            Return CSng(bw * 0.9 * d * .BetongMaterial.Betong.ny() * .BetongMaterial.Betong.fcd() *
                        (cotTeta + Cot(.Parametrar.BetaBygel.num)) / (1 + cotTeta ^ 2))
        End With
    End Function

    ''' <summary>
    ''' VRd,c without stirrups (EC2 6.2.2) with tension bars As at depth d, and the stirrups needed,
    ''' Asw/s = |VEd|/(z fyd (cot theta + cot alpha) sin alpha) (EC2 6.13), none where |VEd| is at
    ''' most VRd,c. NEd (tension positive) gives sigma cp over bw (d + cover).
    ''' </summary>
    Private Sub Design(key As clsSectionForce_bas.structkeySectionForce, f As clsSectionShearForce_bas.structSectionShearForce,
                       d As Single, AsTens As Single, ByRef VRdc As Single, ByRef Asw As Single)
        Dim node As String = Nothing
        Dim scrd, hok, huk, bw, Nexc As Single
        Dim Support As Boolean
        synolorApp.Construction.Geometry.path.DataAccess(key.Line, key.Section, node, scrd, hok, huk, bw, Nexc, Support, "LOAD")
        With synolorApp.Construction
            Dim Betong As clsConcrete = .BetongMaterial.Betong
            Dim k As Double = Math.Min(2, 1 + Math.Sqrt(0.2 / d))
            Dim rho As Double = Math.Min(0.02, AsTens / (bw * d))
            Dim Sigmacp As Double = Math.Min(-f.NEd / (bw * (d + Betong.Cover)), 0.2 * Betong.fcd())
            Dim vmin As Double = 0.035 * k ^ 1.5 * Math.Sqrt(Betong.fck)
            VRdc = CSng(Math.Max(0, (Math.Max(0.18 / 1.5 * k * (100 * rho * Betong.fck) ^ (1 / 3), vmin) + 0.15 * Sigmacp) * bw * d))
            Dim alpha As Single = .Parametrar.BetaBygel.num
            Asw = 0
            If Math.Abs(f.VEd) > VRdc Then
                Asw = CSng(Math.Abs(f.VEd) / (0.9 * d * Betong.fyd() * (Cot(.Parametrar.Teta.num) + Cot(alpha)) * Math.Sin(Grd2Rad(alpha))))
            End If
        End With
    End Sub
End Class
