Public Class clsULSBending
    Public Force As New clsSectionForce_bas(clsSectionForce_bas.enumType.ULSBending)
    Private m_ePathType As enumPathType
    Private m_DimConcrete As clsSectionConcreteULS

    ''' <summary>
    ''' Required top and bottom bending reinforcement of a section: areas in m2 over the width bw,
    ''' effective depths in m.
    ''' </summary>
    Public Structure structAsReq
        Public AsTop As Single
        Public dTop As Single
        Public AsBottom As Single
        Public dBottom As Single
    End Structure
    ''' <summary>
    ''' The result of the last Calc, per line and section of Force.
    ''' </summary>
    Public AsReq As New Dictionary(Of clsSectionForce_bas.structkeySectionForce, structAsReq)

    Public Sub New(e As enumPathType, DimConcrete As clsSectionConcreteULS)
        m_ePathType = e
        m_DimConcrete = DimConcrete
    End Sub

    ''' <summary>
    ''' For each section of Force: bottom bars for the max envelope (MEdmax with NEdmax), top bars
    ''' for the min envelope, with the section's geometry from the path (huk and hok, bw, NEd at
    ''' Nexc).
    ''' </summary>
    Public Sub Calc()
        Dim Betong As clsConcrete = synolorApp.Construction.BetongMaterial.Betong
        Dim node As String = Nothing
        Dim scrd, hok, huk, bw, Nexc As Single
        Dim Support As Boolean
        AsReq.Clear()
        For Each pair As KeyValuePair(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV) In Force.SectionForceList
            synolorApp.Construction.Geometry.path.DataAccess(pair.Key.Line, pair.Key.Section, node, scrd, hok, huk, bw, Nexc, Support, "LOAD")
            Dim r As structAsReq
            r.dBottom = huk - Betong.Cover
            r.dTop = hok - Betong.Cover
            r.AsBottom = AsRequired(pair.Value.NEdmax, pair.Value.MEdmax, bw, r.dBottom, -Nexc, Betong)
            ' The top bars are found with the section turned over, so the hogging moment is positive.
            r.AsTop = AsRequired(pair.Value.NEdmin, -pair.Value.MEdmin, bw, r.dTop, hok + Nexc, Betong)
            AsReq.Add(pair.Key, r)
        Next
    End Sub

    ''' <summary>
    ''' Tension bars at depth d for MEd (positive stretching them) and NEd (tension positive) acting
    ''' zN below the compression face, with the rectangular stress block (EC2 3.1.7): mu =
    ''' MEds/(bw d^2 fcd), omega = 1 - sqrt(1 - 2 mu), As = (omega bw d fcd + NEd)/fyd, at least
    ''' As,min = max(0.26 fctm/fyk, 0.0013) bw d (EC2 9.2.1.1).
    ''' </summary>
    Private Shared Function AsRequired(NEd As Single, MEd As Single, bw As Single, d As Single, zN As Single, Betong As clsConcrete) As Single
        Dim MEds As Double = MEd - NEd * (d - zN)
        Dim mu As Double = MEds / (bw * d ^ 2 * Betong.fcd())
        Dim omega As Double = If(mu > 0, 1 - Math.Sqrt(Math.Max(0, 1 - 2 * mu)), 0)
        Dim AsMin As Double = Math.Max(0.26 * Betong.fctm() / Betong.fyk, 0.0013) * bw * d
        Return CSng(Math.Max((omega * bw * d * Betong.fcd() + NEd) / Betong.fyd(), AsMin))
    End Function
End Class
