' Computes fatigue shear utilisation ratios for the concrete and the stirrups, and the stirrup
' area needed for fatigue, for every line and section. The results go into a clsFatShearBuffer
' keyed by line and section, and the report tables and pass/fail status functions read them back
' from there. FatShear is the member that writes the buffer, so it must run before FatAswMax, the
' graph and report methods or the status functions. Otherwise their loads find no entry and their
' local variables keep whatever they already held. clsFatRoadFaktor separately builds a
' per-section factor list for one line, raised near supports.
Option Explicit On

''' <summary>
''' EC2-2: 6.2.3 Shear fatigue
''' </summary>
Public Class clsFatigueShear

    ' Fatigue
    Private FatShearBuffer As clsFatShearBuffer = New clsFatShearBuffer()

    ''' <summary>
    ''' Walks every listed line and every section from 0 to lAntalSnitt-1. It gathers stresses from
    ''' the fatigue model and geometry from AsShear and the path, turns them into ratios and a
    ''' required fatigue stirrup area, and saves one buffer entry per line and section, overwriting
    ''' any existing entry for that key.
    ''' </summary>
    Public Sub FatShear(ByRef Lines As List(Of Int32), ByRef lAntalSnitt As Int32 _
                        , ByRef AsShear As clsAsShear _
                        , ByRef Concrete As clsConcrete _
                        , ByRef SpanCykler As Single _
                        , ByRef Stirrup As clsStirrup _
                        , ByRef Lambda_s As Single _
                        )

        Dim ny As Single
        Dim fcdwfat As Single
        ' Partial factor on the fatigue load; at 1.0 it is only a unit divisor in the two concrete
        ' expressions below.
        Dim Gamma_F_fat As Single = 1.0!
        '
        Dim VEFatCompr_stirrup As Single
        Dim VEFatCompr As Single
        Dim VEFatTens_stirrup As Single
        Dim VEFatTens As Single
        Dim DummySingle As Single

        Dim SigmacmaxCompr As Single
        Dim SigmacminCompr As Single
        Dim SigmaswmaxCompr As Single
        Dim SigmaswminCompr As Single

        '
        Dim Slut As Single
        Dim Teta(8) As Single
        Dim VEd0max As Single
        Dim VRdmax As Single
        Dim scrdt As Single
        Dim Teta_Load As Single
        Dim Asw As Single
        Dim AswShear As Single
        Dim VEd0 As Single
        Dim scrd As Single
        Dim CotTeta As Single
        Dim Teta_Asw As Single

        Dim Go_on As Boolean
        Dim DeltaSigmaRskAsw As Single
        Dim Sec As Int32
        Dim Aswfat As Single

        Dim teta_deg As Single = Stirrup.TetaDeg
        Dim lNr As Int32
        '
        ny = Concrete.ny()
        fcdwfat = Concrete.fcdwfat()
        '
        DeltaSigmaRskAsw = Stirrup.DeltaSigmaRsk(SpanCykler)
        ' Without any stored AsShear data, the stirrup area from the load record and the angle
        ' from Stirrup.TetaDeg are used unchanged for every section.
        Go_on = (AsShear.Data.count > 0)
        '
        Debug.Print("FatShear beg")

        For Each lNr In Lines
            For Sec = 0 To lAntalSnitt - 1
                ' Of the values returned here, Teta(2) becomes the divisor VRdmax, and Teta(1) is
                ' the fallback lever-arm source used further down.
                Call synolorApp.Construction.Geometry.path.GetMatt(lNr, Sec, enumEnvelope.max, Slut, Teta, VEd0max)
                VRdmax = Teta(2)
                '
                Call synolorApp.Construction.Fatigue.GetFatShearConc(lNr, Sec, DummySingle, DummySingle, SigmacmaxCompr, DummySingle, DummySingle, SigmacminCompr)
                Call synolorApp.Construction.Fatigue.GetFatShearReinf(lNr, Sec, DummySingle, DummySingle, SigmaswmaxCompr, DummySingle, DummySingle, SigmaswminCompr)
                Debug.Print(lNr.ToString("0") & vbTab & Sec.ToString("0") & vbTab & (SigmaswmaxCompr * 1000.0!).ToString("0") & vbTab & (SigmaswminCompr * 1000.0!).ToString("0") & vbTab & (Math.Abs(SigmaswminCompr - SigmaswmaxCompr) * 1000.0!).ToString("0"))
                ' fatloads
                Call AsShear.DataAccess(lNr, Sec, scrdt, VEd0, Teta_Load, Asw, "LOAD")
                ' The load angle is converted from degrees so that Math.Sin and cotrad below
                ' receive radians.
                Teta_Load = Grd2Rad(Teta_Load)

                ' Default strut angle from the stirrup data; CalcTeta limits it to 45 degrees and
                ' also returns its cotangent.
                Call Me.CalcTeta(Stirrup.TetaDeg, Teta_Asw, CotTeta)

                If Go_on Then
                    scrd = synolorApp.Construction.Geometry.path.GetScrd(lNr, Sec)
                    ' When the AsShear table yields an area and angle for this station, they
                    ' replace the loaded Asw and the default angle; if the lookup returns False,
                    ' the load-record values stay.
                    If AsShear.Data.GetAsShearTeta(scrd, AswShear, teta_deg) Then
                        Asw = AswShear
                        Me.CalcTeta(teta_deg, Teta_Asw, CotTeta)
                    End If
                End If


                ' Magnitudes are used from here on; the report and status methods recover the sign
                ' information by calling GetFatShearConc again.
                SigmacmaxCompr = Math.Abs(SigmacmaxCompr)
                SigmacminCompr = Math.Abs(SigmacminCompr)
                SigmaswmaxCompr = Math.Abs(SigmaswmaxCompr)
                SigmaswminCompr = Math.Abs(SigmaswminCompr)
                ' A lever arm below 0.001 counts as missing and is replaced by Teta(1) minus 0.1;
                ' for example, Teta(1) = 1.2 gives 1.1.
                If scrdt < 0.001 Then
                    scrdt = CSng(Teta(1) - 0.1)
                End If

                Aswfat = 0

                ' Without stirrups, the concrete ratios are the stresses divided by VEd0 alone and
                ' both stirrup values are 0. That makes the readers' utbojd test true, so they
                ' compare these ratios directly without dividing by fcdwfat. A zero VEd0 yields
                ' infinity or NaN in Single arithmetic rather than an exception.
                If Asw < 0.000001 Then
                    VEFatCompr = SigmacmaxCompr / VEd0
                    VEFatTens = SigmacminCompr / VEd0
                    VEFatCompr_stirrup = 0
                    VEFatTens_stirrup = 0

                Else

                    ' Concrete ratio with stirrups: stress·(1 + cot θ) / (VRdmax·0.9·z·ν·(cot θ +
                    ' cot α)), where α is the load angle. For example, σ = 10, cot θ = 1.58,
                    ' VRdmax = 1000, z = 1.1, ν = 0.5 and cot α = 0 give 25.8/782 ≈ 0.033.
                    VEFatCompr = CSng(SigmacmaxCompr * (1.0! + CotTeta) / (Gamma_F_fat * VRdmax * 0.9 * scrdt * ny * (CotTeta + basMath.cotrad(Teta_Load))))
                    VEFatTens = CSng(SigmacminCompr * (1.0! + CotTeta) / (Gamma_F_fat * VRdmax * 0.9 * scrdt * ny * (CotTeta + basMath.cotrad(Teta_Load))))

                    ' Stirrup value is Lambda_s times the stress over Asw·0.9·z·(cot θ + cot
                    ' α)·sin α; these two results fill the stirrup slots of the buffer and drive
                    ' the ΔSigma check.
                    VEFatCompr_stirrup = CSng(Lambda_s * SigmaswmaxCompr / (Asw * 0.9 * scrdt * (CotTeta + basMath.cotrad(Teta_Load)) * Math.Sin(Teta_Load)))
                    VEFatTens_stirrup = CSng(Lambda_s * SigmaswminCompr / (Asw * 0.9 * scrdt * (CotTeta + basMath.cotrad(Teta_Load)) * Math.Sin(Teta_Load)))

                    Debug.Print(lNr.ToString("0") & vbTab & Sec.ToString("0") & vbTab & Lambda_s.ToString("0.000") & vbTab & (SigmaswmaxCompr * 1000.0!).ToString("0") _
                                & vbTab & (SigmaswminCompr * 1000.0!).ToString("0") & vbTab & ((SigmaswminCompr - SigmaswmaxCompr) * 1000.0!).ToString("0") & vbTab & (Asw * 1000000.0).ToString("0") & vbTab & (scrdt * 1000.0!).ToString("0") _
                                & vbTab & Teta_Load.ToString("0.0"))


                    ' Required fatigue stirrup area uses the same denominator, but with the
                    ' allowed range DeltaSigmaRskAsw in place of Asw and the stress range in the
                    ' numerator. For example, Lambda_s = 1, range 0.05, ΔσRsk = 0.1, z = 1, cot θ
                    ' = 1 and α = 90° give 0.05/0.09 ≈ 0.556.
                    Aswfat = CSng(Lambda_s * Math.Abs(SigmaswminCompr - SigmaswmaxCompr) / (DeltaSigmaRskAsw * 0.9 * scrdt * (CotTeta + basMath.cotrad(Teta_Load)) * Math.Sin(Teta_Load)))
                End If
                ' Positional mapping into the buffer: VEFatCompr goes to the Sigmacmin slot,
                ' VEFatTens to Sigmacmax, Teta_Asw to teta, and the two stirrup values to
                ' Sigmaswmin and Sigmaswmax. The readers below take them from those slots.
                Call FatShearBuffer.DataAccess(lNr, Sec, VEFatCompr, VEFatTens, fcdwfat, Teta_Asw, VEFatCompr_stirrup, VEFatTens_stirrup, Aswfat, "SAVE")
            Next Sec

        Next

        Debug.Print("FatShear end")

    End Sub

    ''' <summary>
    ''' Turns a stirrup angle in degrees into a strut angle whose tangent is the square root of
    ''' tan(TetaDeg), capped at 1, and returns that angle in degrees with its cotangent through the
    ''' ByRef arguments. For example, 21.8° gives tan 0.4, root 0.632, Teta ≈ 32.3° and CotTeta ≈
    ''' 1.58, while inputs from 45° up to 90° all give 45° and 1.
    ''' </summary>
    Public Sub CalcTeta(ByVal TetaDeg As Single, ByRef Teta As Single, ByRef CotTeta As Single)
        ' Parameters
        Dim CotTeta_temp As Single = CSng(Math.Tan(Grd2Rad(TetaDeg)))
        CotTeta_temp = CSng(Math.Min(Math.Sqrt(CotTeta_temp), 1))
        Teta = Rad2Grd(CSng(Math.Atan(CotTeta_temp)))
        CotTeta = COTgrd(Teta)

    End Sub

    ''' <summary>
    ''' Largest buffered fatigue stirrup area at one section over the listed lines, starting from 0
    ''' so negative values never win. A line with no entry leaves DummySingle at the previous line's
    ''' value, which is then counted again.
    ''' </summary>
    Public Function FatAswMax(ByRef Lines As List(Of Int32), ByRef lSnitt As Int32) As Single

        Dim DummySingle As Single
        Dim lNr As Int32

        FatAswMax = 0
        '
        For Each lNr In Lines
            '
            Call FatShearBuffer.DataAccess(lNr, lSnitt, 0, 0, 0, 0, 0, 0, DummySingle, "LOAD")
            FatAswMax = Math.Max(FatAswMax, DummySingle)
        Next
    End Function

    ''' <summary>
    ''' Mean buffered stirrup area at one section, found by dividing the sum by Lines.Count. An
    ''' empty list gives 0/0, which is NaN for Single, and a line without an entry repeats the
    ''' previous value as in FatAswMax.
    ''' </summary>
    Public Function FatAswAverage(ByRef Lines As List(Of Int32), ByRef lSnitt As Int32) As Single
        '
        Dim DummySingle As Single
        Dim lNr As Int32

        FatAswAverage = 0
        '
        For Each lNr In Lines
            '
            Call FatShearBuffer.DataAccess(lNr, lSnitt, 0, 0, 0, 0, 0, 0, DummySingle, "LOAD")
            FatAswAverage += DummySingle
        Next
        '
        FatAswAverage /= Lines.Count
    End Function

    ''' <summary>
    ''' Appends one value per section index from 0 to NoOfSections inclusive, so NoOfSections + 1
    ''' entries are added without clearing asw first. Each entry is the maximum over the lines,
    ''' scaled by 1e6, the same factor Aswfatmaxmm2 uses.
    ''' </summary>
    Public Sub FatAswMaxGraph(ByRef Lines As List(Of Int32), ByRef NoOfSections As Int32, ByRef asw As List(Of Single))

        Dim DummySingle As Single
        Dim lNr As Int32
        Dim aswmax As Single
        Dim ij As Int32

        For ij = 0 To NoOfSections
            aswmax = 0.0!
            For Each lNr In Lines
                Call FatShearBuffer.DataAccess(lNr, ij, 0, 0, 0, 0, 0, 0, DummySingle, "LOAD")
                aswmax = Math.Max(DummySingle, aswmax)
            Next
            asw.Add(CSng(aswmax * 1000000.0))
        Next
    End Sub

    ''' <summary>
    ''' Average counterpart of FatAswMaxGraph: same inclusive section range and 1e6 scaling, with
    ''' each section's sum divided by Lines.Count.
    ''' </summary>
    Public Sub FatAswAverageGraph(ByRef Lines As List(Of Int32), ByRef NoOfSections As Int32, ByRef asw As List(Of Single))

        Dim DummySingle As Single
        Dim lNr As Int32
        Dim awsum As Single
        Dim ij As Int32

        For ij = 0 To NoOfSections
            awsum = 0.0!
            For Each lNr In Lines
                Call FatShearBuffer.DataAccess(lNr, ij, 0, 0, 0, 0, 0, 0, DummySingle, "LOAD")
                awsum += DummySingle
            Next
            asw.Add(CSng(awsum * 1000000.0 / Lines.Count))
        Next

    End Sub

    ''' <summary>
    ''' Prints the fatigue shear table for every line and every section that omUtSnitt selects. Sign
    ''' information from GetFatShearConc is combined with the ratios FatShear buffered into one row
    ''' per section. A row gets an asterisk when the concrete ratio exceeds its limit or the stirrup
    ''' stress range exceeds the allowed range.
    ''' </summary>
    Public Sub FatShearRes(ByRef Lines As List(Of Int32) _
                           , ByRef lAntalSnitt As Int32 _
                           , ByRef Stirrup As clsStirrup _
                           , ByRef SpanCykler As Single _
                           )
        Dim sigmacmin As Single
        Dim sigmacmax As Single
        Dim fcdwfat As Single
        Dim sigmaswmin As Single
        Dim sigmaswmax As Single
        Dim deltasigmaswrsk As Single
        Dim VEd_Delta As Single
        Dim VEd_max As Single
        Dim VEd_next As Single
        Dim k1c, k2c As Single
        Dim DummySingle As Single
        Dim teta As Single
        Dim Aswfat As Single
        Dim Text() As String
        Dim okont As String
        Dim test As Boolean = True

        Dim swap As Boolean
        Dim compr_compr_swap As Boolean
        Dim utbojd As Boolean
        Dim SigmaswmaxReinf As Single
        Dim SigmaswminReinf As Single
        Dim lNr As Int32
        Dim ut As Int32

        ' Text for output
        Dim TextEn() As String = {"Fatigue bending shear, expression (Ec2 6.77 or 6.78 & 6.79)..@" _
            , "k1=Sigmac/fcd,fat / k2=0,5+0,45*Sigmac,min/fcd,fat" _
            , "k1=VEd/VRd,c / k2=0,5+0,45*VEd/VRd,c" _
            , "fcd,fat................................................ ---.-" _
            , "DeltaSigmaRsk.......................................... ---.-" _
            , "                 Sigmac / VEd/VRd,c.....  Sigmasw...................." _
            , "Line  Sec   teta   Min    Max   k1  k2    ΔVEd     Min    Max  ΔSigma" _
            , " nr    nr          MPa    MPa              kN      MPa    Mpa    Mpa  "}
        ' 1         2         3         4         5         6         7         8
        ' 1234567890123456789012345678901234567890123456789012345678901234567890123456789

        Dim TextSv() As String = {"Utmattning tvärkraft ekv 6.77...............................@" _
            , "k1=Sigmac/fcd,fat / k2=0,5+0,45*Sigmac,min/fcd,fat" _
            , "k1=VEd/VRd,c / k2=0,5+0,45*VEd/VRd,c" _
            , "fcdw,fat............................................... ---.-" _
            , "DeltaSigmaRsk.......................................... ---.-" _
            , "                 Sigmac / VEd/VRd,c...... Sigmasw.............  " _
            , "Linje Snitt teta   Min    Max  k1 k2      ΔVEd Min    Max  Delta   " _
            , " nr    nr          MPa    MPa              kN      MPa    Mpa    Mpa  "}

        ' Swedish headings when that language is active, English otherwise; both arrays are
        ' indexed by position, so they must keep the same eight entries in the same order.
        If clsfrm.CurrentLanguage = enumLanguage.Sv Then
            Text = TextSv
        Else
            Text = TextEn
        End If

        Call synolorApp.Doc.AddRows(2)
        Call synolorApp.Doc.AddText(Text(0))

        ' fatigue combination
        test = True
        ' The allowed stirrup stress range depends only on the stirrup and the cycle count, so it
        ' is computed once for the whole table.
        deltasigmaswrsk = Stirrup.DeltaSigmaRsk(SpanCykler)
        '
        Call synolorApp.Doc.BeginTable(5)
        '
        Debug.Print("FatShearRes beg")

        For Each lNr In Lines
            '
            For ut = 0 To lAntalSnitt - 1
                ' Sections not selected for output are skipped entirely, checks included.
                If synolorApp.Construction.Reportstd.omUtSnitt(ut) Then
                    Call synolorApp.Construction.Fatigue.GetFatShearConc(lNr, ut, DummySingle, DummySingle, k1c, DummySingle, DummySingle, k2c)
                    Call synolorApp.Construction.Fatigue.GetFatShearReinf(lNr, ut, DummySingle, DummySingle, SigmaswmaxReinf, DummySingle, DummySingle, SigmaswminReinf)

                    Debug.Print(lNr.ToString("0") & vbTab & ut.ToString("0") & vbTab & (SigmaswmaxReinf * 1000.0!).ToString("0") & vbTab & (SigmaswminReinf * 1000.0!).ToString("0") & vbTab & (Math.Abs(SigmaswminReinf - SigmaswmaxReinf) * 1000.0!).ToString("0"))

                    ' clsFatShearBuffer is written from FatShear
                    swap = k1c * k2c < 0
                    ' swap is true when the two concrete values have opposite signs.
                    ' compr_compr_swap then tells which one is larger in magnitude, and because
                    ' FatShear put the ratio built from the fifth output into the Sigmacmin slot,
                    ' it selects which buffered ratio counts as the governing maximum.
                    compr_compr_swap = Math.Abs(k1c) > Math.Abs(k2c)
                    '
                    Call FatShearBuffer.DataAccess(lNr, ut, sigmacmin, sigmacmax, fcdwfat, teta, sigmaswmin, sigmaswmax, Aswfat, "LOAD")
                    ' Both stirrup values below 0.001 holds for FatShear's no-stirrup branch,
                    ' where both are stored as 0, and whenever both stored values are that small.
                    ' The concrete ratios are then compared as stored, and no stirrup range is
                    ' checked.
                    utbojd = (sigmaswmin < 0.001) And (sigmaswmax < 0.001)
                    '
                    If synolorApp.Doc.PrintHeading(1) Then
                        ' When PrintHeading(1) asks for a heading, the formula lines and the
                        ' fcdwfat and DeltaSigmaRsk values are printed only the first time; later
                        ' headings repeat just the column titles.
                        If test Then
                            Call synolorApp.Doc.AddRows(1)
                            Call synolorApp.Doc.AddText(Text(1))
                            Call synolorApp.Doc.AddText(Text(2))
                            Call synolorApp.Doc.AddWrite({"A", "T56", "F6.1"}, Text(3), fcdwfat)
                            Call synolorApp.Doc.AddWrite({"A", "T56", "F6.1"}, Text(4), deltasigmaswrsk)
                            Call synolorApp.Doc.AddRows(1)
                            Call synolorApp.Doc.AddText(Text(5))
                        Else
                            Call synolorApp.Doc.AddText(Text(5))
                        End If
                        Call synolorApp.Doc.AddText(Text(6))
                        Call synolorApp.Doc.AddText(Text(7))
                        test = False
                    End If
                    '
                    If utbojd Then
                        ' Opposite signs give a limit of 0.5 minus the other ratio. Same sign
                        ' gives 0.5 + 0.45·min, capped at 0.9; for example, max 0.4 and min 0.2
                        ' give a limit of 0.59, so 0.4 passes.
                        If swap Then
                            If compr_compr_swap Then
                                VEd_max = sigmacmin
                                VEd_next = CSng(0.5 - sigmacmax)
                            Else
                                VEd_max = sigmacmax
                                VEd_next = CSng(0.5 - sigmacmin)
                            End If
                        Else
                            VEd_max = sigmacmax
                            VEd_next = CSng(Math.Min(0.5 + 0.45 * sigmacmin, 0.9))
                        End If
                        VEd_Delta = 0.0!
                    Else
                        ' With stirrups, the buffered ratios are divided by fcdwfat and the
                        ' opposite-sign limit is a flat 0.5. For example, 10 and 5 with fcdwfat 20
                        ' give 0.5 against min(0.5 + 0.45·0.25, 0.9) = 0.6125, which passes.
                        VEd_Delta = Math.Abs(sigmaswmin - sigmaswmax)
                        If swap Then
                            If compr_compr_swap Then
                                VEd_max = sigmacmin / fcdwfat
                                VEd_next = 0.5!
                            Else
                                VEd_max = sigmacmax / fcdwfat
                                VEd_next = 0.5!
                            End If
                        Else
                            VEd_max = sigmacmax / fcdwfat
                            VEd_next = CSng(Math.Min(0.5 + 0.45 * sigmacmin / fcdwfat, 0.9))
                        End If
                    End If

                    '
                    If VEd_max > VEd_next Or VEd_Delta > deltasigmaswrsk Then
                        ' Either failing check flags the row; the T72 format places the marker at
                        ' column 72.
                        okont = " *"
                    Else
                        okont = " "
                    End If
                    '
                    If utbojd Then
                        ' Without stirrups, 7X skips the teta column and the stirrup columns are
                        ' omitted; section numbers are printed one-based.
                        Call synolorApp.Doc.AddWrite({"A", "I6", "7X", "F7.2", "F7.2", "F5.2", "F5.2", "T72", "A"} _
                                                 , clsLines.desc4(lNr), (ut + 1), sigmacmin, sigmacmax, VEd_max, VEd_next, okont)
                    Else
                        ' The ΔVEd column comes straight from GetFatShearReinf scaled by 1000,
                        ' while the Min, Max and ΔSigma stirrup columns come from the buffer.
                        Call synolorApp.Doc.AddWrite({"A", "I6", "F7.1", "F7.2", "F7.2", "F5.2", "F5.2", "F8.1", "F7.2", "F7.2", "F7.2", "T72", "A"} _
                                                 , clsLines.desc4(lNr), (ut + 1), teta, sigmacmin _
                                                , sigmacmax, VEd_max, VEd_next _
                                                , (Math.Abs(SigmaswmaxReinf - SigmaswminReinf) * 1000.0!) _
                                                , sigmaswmin, sigmaswmax, VEd_Delta, okont)
                    End If
                End If

            Next ut

        Next

        Call synolorApp.Doc.EndTable()

        Debug.Print("FatShearRes end")
    End Sub

    ''' <summary>
    ''' Prints the damage-sum version of the table for each selected section. The larger of the two
    ''' concrete ratios is taken as Ecd,max, N follows from the formula in the heading, and D =
    ''' SpanCykler/N is flagged above 0.99 or when the stirrup range exceeds DeltaSigmaRsk.
    ''' </summary>
    Public Sub FatShear_687(ByRef Lines As List(Of Int32) _
                            , ByRef lAntalSnitt As Int32 _
                            , ByRef Stirrup As clsStirrup _
                            , ByRef SpanCykler As Single _
                            )
        Dim Sigmacmin As Single
        Dim Sigmacmax As Single
        Dim fcdwfat As Single
        Dim Sigmaswmin As Single
        Dim Sigmaswmax As Single
        Dim DeltaSigmaRsk As Single
        Dim DeltaSigma As Single
        Dim k1, k2 As Single
        Dim DummySingle As Single
        Dim teta As Single
        Dim Aswfat As Single
        Dim EcdMax As Single
        Dim EcdMin As Single
        Dim Ratio As Single
        Dim D As Single
        Dim text() As String
        Dim okont As String
        Dim test As Boolean = True
        Dim swap As Boolean
        Dim compr_compr_swap As Boolean
        Dim utbojd As Boolean
        Dim lNr As Int32
        Dim ut As Int32
        '

        ' Text for output
        Dim TextEn() As String = {"Fatigue bending shear, expression (Ec2 6.87 & 6.79)..........@" _
            , "N=10^(14*(1-Ecd,max)/(rot(1-R))).............................." _
            , "D=n/N........................................................." _
            , "fcd,fat................................................ ---.-" _
            , "DeltaSigmaRsk.......................................... ---.-" _
            , "                 Sigmac / VEd/VRd,c..... Sigmasw............." _
            , "Line  Sec   teta   Min    Max   k1  k2     Min    Max  Delta " _
            , " nr    nr          MPa    MPa            MPa    Mpa    Mpa  "}
        ' 1         2         3         4         5         6         7         8
        ' 1234567890123456789012345678901234567890123456789012345678901234567890123456789

        Dim TextSv() As String = {"Utmattning tvärkraft ekv 6.77...............................@" _
            , "N=10^(14*(1-Ecd,max)/(rot(1-R))).............................." _
            , "D=n/N........................................................." _
            , "fcdw,fat............................................... ---.-" _
            , "DeltaSigmaRsk.......................................... ---.-" _
            , "                 Sigmac / VEd/VRd,c... Sigmasw.............  " _
            , "Linje Snitt teta   Min    Max  k1 k2     Min    Max  Delta   " _
            , " nr    nr          MPa   MPa            MPa    Mpa    Mpa  "}

        If clsfrm.CurrentLanguage = enumLanguage.Sv Then
            text = TextSv
        Else
            text = TextEn
        End If

        Call synolorApp.Doc.AddRows(2)
        Call synolorApp.Doc.AddText(text(0))

        ' fatigue combination
        test = True
        DeltaSigmaRsk = Stirrup.DeltaSigmaRsk(SpanCykler)
        '
        Call synolorApp.Doc.BeginTable(5)
        '
        For Each lNr In Lines
            '
            For ut = 0 To lAntalSnitt - 1
                If synolorApp.Construction.Reportstd.omUtSnitt(ut) Then
                    Call synolorApp.Construction.Fatigue.GetFatShearConc(lNr, ut, DummySingle, DummySingle, k1, DummySingle, DummySingle, k2)
                    ' clsFatShearBuffer is written from FatShear
                    swap = k1 * k2 < 0
                    compr_compr_swap = Math.Abs(k1) > Math.Abs(k2)
                    '
                    Call FatShearBuffer.DataAccess(lNr, ut, Sigmacmin, Sigmacmax, fcdwfat, teta, Sigmaswmin, Sigmaswmax, Aswfat, "LOAD")

                    ' Same no-stirrup test as in FatShearRes; such entries already hold ratios, so
                    ' they are not divided by fcdwfat.
                    utbojd = (Sigmaswmin < 0.001) And (Sigmaswmax < 0.001)
                    '
                    If synolorApp.Doc.PrintHeading(1) Then
                        If test Then
                            Call synolorApp.Doc.AddRows(1)
                            Call synolorApp.Doc.AddText(text(1))
                            Call synolorApp.Doc.AddText(text(2))
                            Call synolorApp.Doc.AddWrite({"A", "T56", "F6.1"}, text(3), fcdwfat)
                            Call synolorApp.Doc.AddWrite({"A", "T56", "F6.1"}, text(4), DeltaSigmaRsk)
                            Call synolorApp.Doc.AddRows(1)
                            Call synolorApp.Doc.AddText(text(5))
                        Else
                            Call synolorApp.Doc.AddText(text(5))
                        End If
                        Call synolorApp.Doc.AddText(text(6))
                        Call synolorApp.Doc.AddText(text(7))
                        test = False
                    End If
                    '
                    If utbojd Then
                        DeltaSigma = 0.0!
                        EcdMax = Math.Abs(Sigmacmax)
                        EcdMin = Math.Abs(Sigmacmin)
                    Else
                        DeltaSigma = Math.Abs(Sigmaswmin - Sigmaswmax)
                        EcdMax = Math.Abs(Sigmacmax / fcdwfat)
                        EcdMin = Math.Abs(Sigmacmin / fcdwfat)
                    End If
                    '
                    If EcdMax > EcdMin Then
                        ' The larger magnitude is used as Ecd,max with Ratio = smaller/larger. For
                        ' example, 0.6 and 0.3 give Ratio 0.5, exponent 14·0.4/0.707 ≈ 7.92 and N
                        ' ≈ 8.3e7, so 1e6 cycles give D ≈ 0.012.
                        Ratio = EcdMin / EcdMax
                        D = CSng(SpanCykler / (10 ^ (14 * (1 - EcdMax) / Math.Sqrt(1 - Ratio))))
                    Else
                        ' Equal magnitudes land here with Ratio = 1, so the root is 0; for values
                        ' below 1 the exponent becomes infinite and D comes out as 0.
                        Ratio = EcdMax / EcdMin
                        D = CSng(SpanCykler / (10 ^ (14 * (1 - EcdMin) / Math.Sqrt(1 - Ratio))))
                    End If
                    '
                    If D > 0.99 Or DeltaSigma > DeltaSigmaRsk Then
                        okont = " *"
                    Else
                        okont = " "
                    End If
                    '
                    If utbojd Then
                        ' 2F7.2 prints both concrete ratios as one repeated field; 21X leaves the
                        ' stirrup columns blank for sections without stirrups.
                        Call synolorApp.Doc.AddWrite({"A", "I6", "7X", "2F7.2", "F10.2", "21X", "A"} _
                                          , clsLines.desc4(lNr), (ut + 1), Sigmacmin, Sigmacmax, D, okont)
                    Else
                        Call synolorApp.Doc.AddWrite({"A", "I6", "F7.1", "2F7.2", "F10.2", "3F7.2", "A"} _
                                                 , clsLines.desc4(lNr), (ut + 1) _
                                                 , teta, Sigmacmin, Sigmacmax, D _
                                                 , Sigmaswmin, Sigmaswmax, DeltaSigma, okont)
                    End If
                End If
                '
            Next ut
            '
        Next lNr
        '
        Call synolorApp.Doc.EndTable()
        '
    End Sub

    ''' <summary>
    ''' Largest fatigue stirrup area over every buffered line and section, already scaled by 1e6 by
    ''' the buffer.
    ''' </summary>
    Public Function FatAswMaxmm2() As Single
        Return FatShearBuffer.Aswfatmaxmm2()
    End Function

    ''' <summary>
    ''' Status form of FatShear_687 for one section, with no output written. It returns NOK at the
    ''' first line whose damage D exceeds 0.99 or whose stirrup range exceeds the given
    ''' DeltaSigmaRsk. Otherwise it returns OK, including for an empty list.
    ''' </summary>
    Public Function Status_FatShear_687(ByVal Lines As List(Of Int32), ByVal Section As Int32, ByRef DeltaSigmaRsk As Single, ByRef SpanCykler As Single) As enumFatStatus

        Dim Sigmacmin As Single
        Dim Sigmacmax As Single
        Dim fcdwfat As Single
        Dim Sigmaswmin As Single
        Dim Sigmaswmax As Single
        Dim DeltaSigma As Single
        Dim k1, k2 As Single
        Dim DummySingle As Single
        Dim teta As Single
        Dim Aswfat As Single
        Dim EcdMax As Single
        Dim EcdMin As Single
        Dim Ratio As Single
        Dim D As Single

        Dim swap As Boolean
        Dim compr_compr_swap As Boolean
        Dim utbojd As Boolean

        ' fatigue combination
        For Each lNr As Int32 In Lines
            '
            Call synolorApp.Construction.Fatigue.GetFatShearConc(lNr, Section, DummySingle, DummySingle, k1, DummySingle, DummySingle, k2)
            swap = k1 * k2 < 0
            compr_compr_swap = Math.Abs(k1) > Math.Abs(k2)
            Call FatShearBuffer.DataAccess(lNr, Section, Sigmacmin, Sigmacmax, fcdwfat, teta, Sigmaswmin, Sigmaswmax, Aswfat, "LOAD")
            utbojd = (Sigmaswmin < 0.001) And (Sigmaswmax < 0.001)
            '
            If utbojd Then
                DeltaSigma = 0.0!
                EcdMax = Math.Abs(Sigmacmax)
                EcdMin = Math.Abs(Sigmacmin)
            Else
                DeltaSigma = Math.Abs(Sigmaswmin - Sigmaswmax)
                EcdMax = Math.Abs(Sigmacmax / fcdwfat)
                EcdMin = Math.Abs(Sigmacmin / fcdwfat)
            End If
            '
            If EcdMax > EcdMin Then
                Ratio = EcdMin / EcdMax
                D = CSng(SpanCykler / (10 ^ (14 * (1 - EcdMax) / Math.Sqrt(1 - Ratio))))
            Else
                Ratio = EcdMax / EcdMin
                D = CSng(SpanCykler / (10 ^ (14 * (1 - EcdMin) / Math.Sqrt(1 - Ratio))))
            End If
            '
            If D > 0.99 Or DeltaSigma > DeltaSigmaRsk Then Return enumFatStatus.Status_FatShear_687_NOK
        Next lNr

        Return enumFatStatus.Status_FatShear_687_OK

    End Function

    ''' <summary>
    ''' Status form of FatShearRes for one section, with the same branch rules and limits, but
    ''' DeltaSigmaRsk is supplied by the caller. fcdwfat is overwritten by each successful load, so
    ''' afterwards it holds the buffered value of the last line read.
    ''' </summary>
    Public Function Status_FatShearRes(ByVal Lines As List(Of Int32), Section As Int32, ByRef fcdwfat As Single, ByRef DeltaSigmaRsk As Single) As enumFatStatus

        Dim sigmacmin As Single
        Dim sigmacmax As Single

        Dim Sigmaswmin As Single
        Dim Sigmaswmax As Single

        Dim DummySingle As Single

        Dim swap As Boolean
        Dim compr_compr_swap As Boolean
        Dim utbojd As Boolean
        Dim VEd_Delta As Single

        Dim SigmacmaxCompr As Single
        Dim SigmacminCompr As Single
        Dim SigmaswmaxCompr As Single
        Dim SigmaswminCompr As Single
        '
        Dim VEd_next As Single
        Dim VEd_max As Single
        ' Parameters
        For Each lNr As Int32 In Lines
            ' Sigmac & Sigmac,min

            Call synolorApp.Construction.Fatigue.GetFatShearConc(lNr, Section, DummySingle, DummySingle, SigmacmaxCompr, DummySingle, DummySingle, SigmacminCompr)
            Call synolorApp.Construction.Fatigue.GetFatShearReinf(lNr, Section, DummySingle, DummySingle, SigmaswmaxCompr, DummySingle, DummySingle, SigmaswminCompr)

            ' clsFatShearBuffer is written from FatShear
            swap = SigmacmaxCompr * SigmacminCompr < 0
            ' The sign tests use the fifth and eighth GetFatShearConc outputs, the same pair the
            ' report method calls k1c and k2c.
            compr_compr_swap = Math.Abs(SigmacmaxCompr) > Math.Abs(SigmacminCompr)

            Call FatShearBuffer.DataAccess(lNr, Section, sigmacmin, sigmacmax, fcdwfat, DummySingle, Sigmaswmin, Sigmaswmax, DummySingle, "LOAD")
            utbojd = (Sigmaswmin < 0.001) And (Sigmaswmax < 0.001)
            '
            If utbojd Then
                If swap Then
                    If compr_compr_swap Then
                        VEd_max = sigmacmin
                        VEd_next = CSng(0.5 - sigmacmax)
                    Else
                        VEd_max = sigmacmax
                        VEd_next = CSng(0.5 - sigmacmin)
                    End If
                Else
                    VEd_max = sigmacmax
                    VEd_next = CSng(Math.Min(0.5 + 0.45 * sigmacmin, 0.9))
                End If
                VEd_Delta = 0.0!
            Else
                VEd_Delta = Math.Abs(Sigmaswmin - Sigmaswmax)
                If swap Then
                    If compr_compr_swap Then
                        VEd_max = sigmacmin / fcdwfat
                        VEd_next = 0.5!
                    Else
                        VEd_max = sigmacmax / fcdwfat
                        VEd_next = 0.5!
                    End If
                Else
                    VEd_max = sigmacmax / fcdwfat
                    VEd_next = CSng(Math.Min(0.5 + 0.45 * sigmacmin / fcdwfat, 0.9))
                End If
            End If

            If VEd_max > VEd_next Or VEd_Delta > DeltaSigmaRsk Then Return enumFatStatus.Status_FatShearRes_NOK
        Next

        Return enumFatStatus.Status_FatShearRes_OK
        '
    End Function
End Class

''' <summary>
''' Holds one factor per section of a single line: 1.0 everywhere under the Palmgren-Miner rule,
''' otherwise 1.4, raised to 1.75 for sections close to a support.
''' </summary>
Public Class clsFatRoadFaktor
    ''' <summary>
    ''' One entry per section index of the line last passed to Init; Faktor and Support index it
    ''' directly.
    ''' </summary>
    Private FaktBuf As List(Of Single) = New List(Of Single)
    ''' <summary>
    ''' Shared, so the setting applies to every instance: when its Value is true, end supports also
    ''' raise the factor; otherwise only intermediate supports do.
    ''' </summary>
    Public Shared All_support_intermediate As clsCheckJN = New clsCheckJN(False)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' A section gets 1.75 when its distance to a support is under 15% of the span on its side. For
    ''' example, with supports at 0, 20 and 50, a section at 23 is 3 away, below 0.15·30 = 4.5, so
    ''' it gets 1.75. A section at 47 gets 1.75 only when end supports count.
    ''' </summary>
    Public Sub Init(ByVal line As Int32, ByVal lAntalSnitt As Int32, ByVal PalmgrenMinerRule As Boolean)

        Dim SupBuf As List(Of Single) = New List(Of Single)
        ' Parameters
        Dim ScRd As Single
        Dim Fakt As Single
        Dim Dist As Single
        ' Temp
        Dim Support As Boolean
        '
        Dim Rep As Int32
        Dim Sec As Int32

        ' Cleared first, so factors from an earlier line never remain.
        FaktBuf.Clear()
        If PalmgrenMinerRule Then
            For Sec = 0 To lAntalSnitt - 1
                FaktBuf.Add(1.0!) ' Palmgren-Miner's rule
            Next Sec
        Else
            For Sec = 0 To lAntalSnitt - 1
                ' Span lengths below are differences of neighbouring entries, so they are positive
                ' only when support sections arrive in increasing coordinate order.
                synolorApp.Construction.Geometry.path.Load(line, Sec, ScRd, Support)
                If Support Then SupBuf.Add(ScRd)
            Next
            '
            If All_support_intermediate.Value Then
                For Sec = 0 To lAntalSnitt - 1
                    ScRd = synolorApp.Construction.Geometry.path.GetScrd(line, Sec)
                    Fakt = 1.4!
                    For Rep = 0 To SupBuf.Count - 1
                        ' The first and last supports have only one adjacent span, which is used
                        ' on both sides. Reading SupBuf(1) means this branch needs two or more
                        ' supports whenever any support exists.
                        If Rep = 0 Then
                            Dist = SupBuf(Rep + 1) - SupBuf(Rep)
                            If Math.Abs(ScRd - SupBuf(Rep)) < Dist * 0.15 Then
                                Fakt = 1.75!
                                Exit For
                            End If
                        ElseIf Rep = SupBuf.Count - 1 Then
                            Dist = SupBuf(Rep) - SupBuf(Rep - 1)
                            If Math.Abs(ScRd - SupBuf(Rep)) < Dist * 0.15 Then
                                Fakt = 1.75!
                                Exit For
                            End If
                        Else
                            ' An intermediate support uses the left span for sections before it
                            ' and the right span for sections at or after it.
                            If ScRd < SupBuf(Rep) Then
                                Dist = SupBuf(Rep) - SupBuf(Rep - 1)
                            Else
                                Dist = SupBuf(Rep + 1) - SupBuf(Rep)
                            End If
                            If Math.Abs(ScRd - SupBuf(Rep)) < Dist * 0.15 Then
                                Fakt = 1.75!
                                Exit For
                            End If
                        End If
                    Next Rep
                    FaktBuf.Add(Fakt)
                Next Sec
            Else
                For Sec = 0 To lAntalSnitt - 1
                    ScRd = synolorApp.Construction.Geometry.path.GetScrd(line, Sec)
                    Fakt = 1.4!
                    ' Only indices 1 to Count-2 are tried, so end supports never raise the factor
                    ' here, and fewer than three supports leave every section at 1.4.
                    For Rep = 1 To SupBuf.Count - 2
                        If ScRd < SupBuf(Rep) Then
                            Dist = SupBuf(Rep) - SupBuf(Rep - 1)
                        Else
                            Dist = SupBuf(Rep + 1) - SupBuf(Rep)
                        End If
                        If Math.Abs(ScRd - SupBuf(Rep)) < Dist * 0.15 Then
                            Fakt = 1.75!
                            Exit For
                        End If
                    Next Rep
                    FaktBuf.Add(Fakt)
                Next Sec
            End If
        End If
        '
    End Sub

    ''' <summary>
    ''' The factor of section lNr.
    ''' </summary>
    Public Function Faktor(ByVal lNr As Integer) As Single
        ' Valid only after Init; lNr is a section index within the line last initialised.
        Return FaktBuf(lNr)
    End Function

    Public Function Support(ByVal lNr As Integer) As Boolean
        ' True exactly for sections given the near-support factor; 1.75 is exactly representable,
        ' so the comparison with the stored Single is exact.
        Return FaktBuf(lNr) = 1.75
    End Function
End Class

''' <summary>
''' Per-line, per-section store of the fatigue shear results that FatShear saves and the report,
''' status and area methods load.
''' </summary>
Public Class clsFatShearBuffer

    ''' <summary>
    ''' Seven values per key; teta receives the angle in degrees from CalcTeta, and Aswfat the
    ''' required fatigue stirrup area that the area methods scale by 1e6.
    ''' </summary>
    Protected Structure FatShearBufferValue
        Public Sigmacmin As Single
        Public Sigmacmax As Single
        Public fcdwfat As Single
        Public teta As Single
        Public Sigmaswmin As Single
        Public Sigmaswmax As Single
        Public Aswfat As Single
    End Structure

    ''' <summary>
    ''' Value-type equality compares Line and Section, so separately built keys with the same
    ''' numbers find the same entry.
    ''' </summary>
    Protected Structure FatShearKey
        Public Line As Int32
        Public Section As Int32
    End Structure

    Private buffer As Dictionary(Of FatShearKey, FatShearBufferValue) = New Dictionary(Of FatShearKey, FatShearBufferValue)()

    ''' <summary>
    ''' Single entry point for both directions: the ByRef values are read on SAVE and filled on
    ''' LOAD, and the Boolean result is returned boxed as Object. Any other command returns False
    ''' without touching the buffer.
    ''' </summary>
    Public Function DataAccess _
        (ByRef Line As Int32, ByRef Section As Int32 _
            , ByRef Sigmacmin As Single, ByRef Sigmacmax As Single _
            , ByRef fcdwfat As Single, ByRef teta As Single _
            , ByRef Sigmaswmin As Single, ByRef Sigmaswmax As Single _
            , ByRef Aswfat As Single, ByRef COMND As String _
        ) As Object
        '
        Dim key As FatShearKey = New FatShearKey()
        key.Line = Line
        key.Section = Section
        ' Parameters
        If COMND = "LOAD" Then
            Return load(key, Sigmacmin, Sigmacmax, fcdwfat, teta, Sigmaswmin, Sigmaswmax, Aswfat)
        ElseIf COMND = "SAVE" Then
            Return save(key, Sigmacmin, Sigmacmax, fcdwfat, teta, Sigmaswmin, Sigmaswmax, Aswfat)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' On a missing key the ByRef arguments keep what the caller passed and False is returned,
    ''' which is why callers reusing one variable across lines carry the previous value forward.
    ''' </summary>
    Private Function load _
        (key As FatShearKey _
            , ByRef Sigmacmin As Single, ByRef Sigmacmax As Single _
            , ByRef fcdwfat As Single, ByRef teta As Single _
            , ByRef Sigmaswmin As Single, ByRef Sigmaswmax As Single _
            , ByRef Aswfat As Single _
        ) As Object
        '
        If (buffer.ContainsKey(key)) Then
            Dim fsbv As FatShearBufferValue = buffer(key)
            Sigmacmin = fsbv.Sigmacmin
            Sigmacmax = fsbv.Sigmacmax

            fcdwfat = fsbv.fcdwfat
            teta = fsbv.teta

            Sigmaswmin = fsbv.Sigmaswmin
            Sigmaswmax = fsbv.Sigmaswmax

            Aswfat = fsbv.Aswfat

            Return True
        End If
        Return False
    End Function

    Private Function save _
        (key As FatShearKey _
            , ByRef Sigmacmin As Single, ByRef Sigmacmax As Single _
            , ByRef fcdwfat As Single, ByRef teta As Single _
            , ByRef Sigmaswmin As Single, ByRef Sigmaswmax As Single _
            , ByRef Aswfat As Single _
        ) As Object
        '
        Dim fsbv As FatShearBufferValue

        fsbv.Sigmacmin = Sigmacmin
        fsbv.Sigmacmax = Sigmacmax

        fsbv.fcdwfat = fcdwfat
        fsbv.teta = teta

        fsbv.Sigmaswmin = Sigmaswmin
        fsbv.Sigmaswmax = Sigmaswmax

        fsbv.Aswfat = Aswfat

        ' An existing entry for the same line and section is replaced, so running FatShear again
        ' updates results rather than adding to them.
        If (buffer.ContainsKey(key)) Then
            buffer(key) = fsbv
        Else
            buffer.Add(key, fsbv)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Scans every stored entry regardless of line or section; starting at 0 means an empty buffer
    ''' returns 0.
    ''' </summary>
    Public Function Aswfatmaxmm2() As Single
        Dim fsbv As FatShearBufferValue
        Aswfatmaxmm2 = 0
        For Each fsbv In buffer.Values
            Aswfatmaxmm2 = Math.Max(Aswfatmaxmm2, fsbv.Aswfat)
        Next
        Aswfatmaxmm2 = CSng(Aswfatmaxmm2 * 1000000.0)

    End Function

End Class
