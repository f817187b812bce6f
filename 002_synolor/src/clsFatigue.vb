''' <summary>
''' Holds the fatigue input for a set of sections and runs the fatigue checks on it. The input is a
''' group of scalar settings (method, cycle count, lambda factors, bend radius, stirrup reduction)
''' plus six section-force sets: the permanent, variable and cyclic parts of bending and of shear.
''' SetIndataParam and GetIndataParam copy the settings to and from the application's input
''' parameter store, and the six force sets take part only while SetAndGetIndataParam is on. calc
''' must run first: it fills MxDFstTop, MxDFstBottom and DeltaSigmaRsk, initialises RoadFaktor, runs
''' the bending and shear calculations and builds StatusList, and Status, Result, the graph helpers
''' and GetMaxSst read those stored values afterwards. The chosen method decides which bending and
''' shear checks apply and how the force parts are combined, and calc, the status methods, Report
''' and Result do nothing when Valid is false.
''' </summary>
Public Class clsFatigue
    ''' <summary>
    ''' Bending variables
    ''' </summary>
    Public Bending As New clsFatigueBending
    ''' <summary>
    ''' Shear variables
    ''' </summary>
    Public Shear As New clsFatigueShear
    ''' <summary>
    ''' Per-section road-bridge factor and support flag. calc initialises it, and GetFatBendReinf,
    ''' GetFatShearReinf and FatPrint read it only when RoadBridge is true, so its values reflect
    ''' the last calc.
    ''' </summary>
    Public RoadFaktor As New clsFatRoadFaktor

    ''' <summary>
    ''' Section force
    ''' </summary>
    Public PermBending As New clsSectionForce_bas(clsSectionForce_bas.enumType.FatPermBend)
    ''' <summary>
    ''' The six force sets are the permanent, variable and cyclic parts for bending and for shear.
    ''' Add, initialize, Clear, Valid and the parameter flag always act on all six together, which
    ''' keeps their section counts aligned.
    ''' </summary>
    Public PermShear As New clsSectionForce_bas(clsSectionForce_bas.enumType.FatPermShear)
    Public VarBending As New clsSectionForce_bas(clsSectionForce_bas.enumType.FatVarBend)
    Public VarShear As New clsSectionForce_bas(clsSectionForce_bas.enumType.FatVarShear)
    Public CyclicBending As New clsSectionForce_bas(clsSectionForce_bas.enumType.FatCyclicBend)
    Public CyclicShear As New clsSectionForce_bas(clsSectionForce_bas.enumType.FatCyclicShear)
    ''' <summary>
    ''' Metod casts this list's index straight to enumMethod, so the order of the items added in New
    ''' must match the enum's order.
    ''' </summary>
    Public Method As New clsAlternativLista
    Public Lambda_c As New clsFlyttal
    Public Lambda_s_span As New clsFlyttal
    Public Lambda_s_support As New clsFlyttal
    Public Reduction_bent_stirrups As New clsCheckJN
    ''' <summary>
    ''' Number of stress cycles. calc passes it to the steel stress-range, bending, stirrup and
    ''' shear calculations, and Report prints it in thousands.
    ''' </summary>
    Public SpanCykler As New clsFlyttal
    Public BockningsRadie As New clsFlyttal
    ''' <summary>
    ''' The key is the section index. The value lists only the checks that did not return their OK
    ''' status, so an empty list means the section passed every check. CreateStatusList rebuilds it,
    ''' and it stays empty when Valid is false.
    ''' </summary>
    Public StatusList As New Dictionary(Of Integer, List(Of enumFatStatus))
    ''' <summary>
    ''' When True, the six section-force sets are also written and read along with the scalar
    ''' settings and are counted by Modifierad. It is set only through SetAndGetIndataParam, so the
    ''' child sets always receive the same flag.
    ''' </summary>
    Private bSetAndGetIndataParam As Boolean = False
    ''' <summary>
    ''' Stirrup stress value that calc takes from the stirrup at SpanCykler cycles and that the
    ''' shear status checks receive. It is 0 until calc has run.
    ''' </summary>
    Private DeltaSigmaRsk As Single
    ''' <summary>
    ''' Selects which curve GetPunkterSst returns. It is set through the write-only KurvaSst.
    ''' </summary>
    Private m_KurvaSst As enumKurvaSst
    Public FatBendFile As New clsFatBendBuffer
    ''' <summary>
    ''' Steel stress ranges of the top and bottom reinforcement at SpanCykler cycles. They are set
    ''' in calc and read by the NN106 status check, Result, FatBendGrafSst and GetMaxSst.
    ''' </summary>
    Private MxDFstTop As Single
    Private MxDFstBottom As Single


    ''' <summary>
    ''' Sets up the three method choices and the limits, display formats and defaults of each
    ''' numeric setting. The defaults are 1,000,000 cycles, 1.00 for each lambda and 0.064 for the
    ''' bend radius, with the stirrup reduction switched on.
    ''' </summary>
    Sub New()
        Method.MaxAntal = 3
        Method.AddItem = "NN.2 Road bridge"
        Method.AddItem = "NN.3 Railway bridge"
        Method.AddItem = "Palmgren-Miner rule"
        ' The default method is the first item added, the road bridge.
        Method.Index = 0
        With SpanCykler
            .MinTal = 1000
            ' The cycle count is accepted from 1000 up to 990,000,000.
            .MaxTal = 990000000
            .FormatTal = "###0"
            .base = -3
            .num = 1000000
        End With
        With Lambda_c
            .MinTal = 0.5
            .MaxTal = 3
            .FormatTal = "0.00"
            .num = 1
        End With
        With Lambda_s_span
            .MinTal = 0.5
            .MaxTal = 3
            .FormatTal = "0.00"
            .num = 1
        End With
        With Lambda_s_support
            .MinTal = 0.5
            .MaxTal = 3
            .FormatTal = "0.00"
            .num = 1
        End With
        With BockningsRadie
            .MinTal = 0.01
            .MaxTal = 0.4
            .FormatTal = "###0"
            .num = 0.064
        End With
        Reduction_bent_stirrups.Value = True
    End Sub
    ''' <summary>
    ''' Exposes the list index as the method enum; setting it moves the list's selection.
    ''' </summary>
    Public Property Metod As enumMethod
        Get
            Return Method.Index
        End Get
        Set(value As enumMethod)
            Method.Index = value
        End Set
    End Property
    ''' <summary>
    ''' RoadBridge and Palmgren_Miner_rule are the two tests that every check and force combination
    ''' branches on. Of the three listed methods, the railway bridge is the one for which both are
    ''' false.
    ''' </summary>
    Public ReadOnly Property RoadBridge As Boolean
        Get
            Return Metod = enumMethod.eMethod_NN2Road_bridge
        End Get
    End Property
    Public ReadOnly Property Palmgren_Miner_rule As Boolean
        Get
            Return Metod = enumMethod.eMethod_Palmgren_Miner_rule
        End Get
    End Property
    ''' <summary>
    ''' Chooses the curve that GetPunkterSst returns; the property has no getter.
    ''' </summary>
    Public WriteOnly Property KurvaSst As enumKurvaSst
        Set(value As enumKurvaSst)
            m_KurvaSst = value
        End Set
    End Property
    ''' <summary>
    ''' Uses Or rather than OrElse, so every operand's Modifierad is evaluated even after one has
    ''' returned True. Any changed setting or force set makes the result True.
    ''' </summary>
    Public Function Modifierad() As Boolean
        If bSetAndGetIndataParam Then
            Return ModifieradVariabels() Or _
                PermBending.Modifierad() Or _
                PermShear.Modifierad() Or _
                VarBending.Modifierad() Or _
                VarShear.Modifierad() Or _
                CyclicBending.Modifierad() Or _
                CyclicShear.Modifierad()
        End If
        Return ModifieradVariabels()
    End Function
    ''' <summary>
    ''' Combines the six force sets with every scalar setting and with All_support_intermediate.
    ''' That flag is reached through the class, so it is a shared member holding one value for every
    ''' clsFatigue.
    ''' </summary>
    Private Function ModifieradVariabels() As Boolean
        Return (PermBending.Modifierad Or _
               PermShear.Modifierad Or _
               VarBending.Modifierad Or _
               VarShear.Modifierad Or _
               CyclicBending.Modifierad Or _
               CyclicShear.Modifierad Or _
               SpanCykler.Modifierad Or _
               Method.Modifierad() Or _
               Lambda_c.Modifierad() Or _
               Lambda_s_span.Modifierad() Or _
               Lambda_s_support.Modifierad() Or _
               BockningsRadie.Modifierad() Or _
               Reduction_bent_stirrups.Modifierad() Or _
               clsFatRoadFaktor.All_support_intermediate.Modifierad())
    End Function
    ''' <summary>
    ''' Writes the settings to the input parameter store only when something has changed, and
    ''' returns whether it had, so the caller can react to the change as well.
    ''' </summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        Dim bModifierad = Modifierad()
        If bModifierad Then SetIndataParam()
        Return bModifierad
    End Function
    Public Sub SetIndataParamSectionForces()
        PermBending.SetIndataParam()
        PermShear.SetIndataParam()
        VarBending.SetIndataParam()
        VarShear.SetIndataParam()
        CyclicBending.SetIndataParam()
        CyclicShear.SetIndataParam()
    End Sub
    ''' <summary>
    ''' Each setting goes under its own fixed enumInPar key, with both extra indexes set to 0.
    ''' GetIndataParam reads the same keys back, so any key added here needs a matching read there.
    ''' </summary>
    Public Sub SetIndataParam()
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_SpanCykler, SpanCykler.num, 0, 0)
        synolorApp.InputParam.SetIndataParamInteger(enumInPar.eParam_Fatigue_Method, Method.Index, 0, 0)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Fatigue_Lambdac, Lambda_c.num, 0, 0)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Fatigue_Lambdas_span, Lambda_s_span.num, 0, 0)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Fatigue_Lambdas_support, Lambda_s_support.num, 0, 0)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Bygel_Bockningsradie, BockningsRadie.num, 0, 0)
        synolorApp.InputParam.SetIndataParamText(enumInPar.eParam_Bygel_Reduktion, Reduction_bent_stirrups.ValueJN, 0, 0)
        synolorApp.InputParam.SetIndataParamText(enumInPar.eParam_All_support_intermediate, clsFatRoadFaktor.All_support_intermediate.ValueJN, 0, 0)
        ' The force sets are stored only while the flag from SetAndGetIndataParam is on.
        If bSetAndGetIndataParam Then SetIndataParamSectionForces()
    End Sub
    Public Sub GetIndataParamSectionForces()
        PermBending.GetIndataParam()
        PermShear.GetIndataParam()
        VarBending.GetIndataParam()
        VarShear.GetIndataParam()
        CyclicBending.GetIndataParam()
        CyclicShear.GetIndataParam()
    End Sub
    ''' <summary>
    ''' Mirror of SetIndataParam: restores every scalar setting and the shared flag from the same
    ''' keys. The six force sets are restored only while the flag is on.
    ''' </summary>
    Public Sub GetIndataParam()
        SpanCykler.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_SpanCykler, 0, 0)
        Method.Index = synolorApp.InputParam.GetIndataParamInteger(enumInPar.eParam_Fatigue_Method, 0, 0)
        Lambda_c.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Fatigue_Lambdac, 0, 0)
        Lambda_s_span.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Fatigue_Lambdas_span, 0, 0)
        Lambda_s_support.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Fatigue_Lambdas_support, 0, 0)
        BockningsRadie.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Bygel_Bockningsradie, 0, 0)
        Reduction_bent_stirrups.ValueJN = synolorApp.InputParam.GetIndataParamText(enumInPar.eParam_Bygel_Reduktion, 0, 0)
        clsFatRoadFaktor.All_support_intermediate.ValueJN = synolorApp.InputParam.GetIndataParamText(enumInPar.eParam_All_support_intermediate, 0, 0)
        If bSetAndGetIndataParam Then GetIndataParamSectionForces()
    End Sub
    ''' <summary>
    ''' Pushes the flag into all six force sets before storing it here. This keeps the child sets
    ''' and the Modifierad, SetIndataParam and GetIndataParam calls of this class following the same
    ''' choice.
    ''' </summary>
    WriteOnly Property SetAndGetIndataParam As Boolean
        Set(value As Boolean)
            PermBending.SetAndGetIndataParam = value
            PermShear.SetAndGetIndataParam = value
            VarBending.SetAndGetIndataParam = value
            VarShear.SetAndGetIndataParam = value
            CyclicBending.SetAndGetIndataParam = value
            CyclicShear.SetAndGetIndataParam = value
            bSetAndGetIndataParam = value
        End Set
    End Property
    ''' <summary>
    ''' Passes the same section count to all six force sets so that they keep the same length.
    ''' </summary>
    Public Sub Add(ByVal NoOfSections As Integer)
        PermBending.Add(NoOfSections)
        PermShear.Add(NoOfSections)
        VarBending.Add(NoOfSections)
        VarShear.Add(NoOfSections)
        CyclicBending.Add(NoOfSections)
        CyclicShear.Add(NoOfSections)
    End Sub
    Public Sub initialize(ByVal NoOfSections As Integer)
        PermBending.initialize(NoOfSections)
        PermShear.initialize(NoOfSections)
        VarBending.initialize(NoOfSections)
        VarShear.initialize(NoOfSections)
        CyclicBending.initialize(NoOfSections)
        CyclicShear.initialize(NoOfSections)
    End Sub
    Public Sub Clear()
        PermBending.Clear()
        PermShear.Clear()
        VarBending.Clear()
        VarShear.Clear()
        CyclicBending.Clear()
        CyclicShear.Clear()
    End Sub
    ''' <summary>
    ''' Uses And rather than AndAlso, so all six Valid calls run. The result is True only if every
    ''' force set is valid, and calc, the status methods, Report and Result skip their work when it
    ''' is False.
    ''' </summary>
    Public Function Valid() As Boolean
        Return PermBending.Valid And _
        PermShear.Valid And _
        VarBending.Valid And _
        VarShear.Valid And _
        CyclicBending.Valid And _
        CyclicShear.Valid
    End Function
    ''' <summary>
    ''' Rebuilds StatusList for sections 0 to CurrentNoOfSections - 1, keeping for each section only
    ''' the statuses that differ from each check's OK value. It relies on MxDFstTop, MxDFstBottom
    ''' and DeltaSigmaRsk having been set by calc.
    ''' </summary>
    Sub CreateStatusList(ByVal Lines As List(Of Integer), ByVal CurrentNoOfSections As Integer, ByVal Concrete As clsConcrete)
        Dim FatStatus As enumFatStatus
        StatusList.Clear()
        If Valid() Then
            For Section = 0 To CurrentNoOfSections - 1
                Dim snittStatus As New List(Of enumFatStatus)
                ' The NN106 steel check always runs; which concrete bending check and which shear
                ' check run depends on the method.
                FatStatus = Bending.Status_Fat_NN106(Lines, Section, MxDFstTop, MxDFstBottom)
                If FatStatus <> enumFatStatus.Status_Fat_NN106_OK Then snittStatus.Add(FatStatus)
                ' Road bridge and Palmgren-Miner both use the 687 concrete check with Lambda_c;
                ' any other method uses the NN112 check.
                If RoadBridge Or Palmgren_Miner_rule Then
                    FatStatus = Bending.Status_Fat_687(Lines, Section, Lambda_c.num, Concrete.fcdfat)
                    If FatStatus <> enumFatStatus.Status_Fat_687_OK Then snittStatus.Add(FatStatus)
                Else
                    FatStatus = Bending.Status_Fat_NN112(Lines, Section, Concrete.fcdfat)
                    If FatStatus <> enumFatStatus.Status_Fat_NN112_OK Then snittStatus.Add(FatStatus)
                End If
                ' Only Palmgren-Miner uses the 687 shear check, which takes the cycle count. The
                ' other methods use the resistance check with fcdwfat.
                If Palmgren_Miner_rule Then
                    FatStatus = Shear.Status_FatShear_687(Lines, Section, DeltaSigmaRsk, SpanCykler.num)
                    If FatStatus <> enumFatStatus.Status_FatShear_687_OK Then snittStatus.Add(FatStatus)
                Else
                    FatStatus = Shear.Status_FatShearRes(Lines, Section, Concrete.fcdwfat, DeltaSigmaRsk)
                    If FatStatus <> enumFatStatus.Status_FatShearRes_OK Then snittStatus.Add(FatStatus)
                End If
                StatusList.Add(Section, snittStatus)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Runs the same checks as CreateStatusList for one section, but returns every status,
    ''' including the OK ones. The order is NN106, then concrete bending, then shear, and the list
    ''' is empty when Valid is false.
    ''' </summary>
    Function Status(ByVal Lines As List(Of Integer), _
                    ByVal Section As Integer, _
                    ByVal Concrete As clsConcrete) As List(Of enumFatStatus)
        Status = New List(Of enumFatStatus)
        If Valid() Then
            Status.Add(Bending.Status_Fat_NN106(Lines, Section, MxDFstTop, MxDFstBottom))
            If RoadBridge Or Palmgren_Miner_rule Then
                Status.Add(Bending.Status_Fat_687(Lines, Section, Lambda_c.num, Concrete.fcdfat))
            Else
                Status.Add(Bending.Status_Fat_NN112(Lines, Section, Concrete.fcdfat))
            End If
            If Palmgren_Miner_rule Then
                Status.Add(Shear.Status_FatShear_687(Lines, Section, DeltaSigmaRsk, SpanCykler.num))
            Else
                Status.Add(Shear.Status_FatShearRes(Lines, Section, Concrete.fcdwfat, DeltaSigmaRsk))
            End If
        End If
    End Function
    ''' <summary>
    ''' The order of steps matters. The stress ranges and road factors must be set before the
    ''' bending and shear calculations, the stirrup settings before DeltaSigmaRsk is taken from the
    ''' stirrup, and the status list comes last because it reads all of these.
    ''' </summary>
    Public Sub calc(ByVal Lines As clsLines, _
                    ByVal CurrentNoOfSections As Integer, _
                    ByVal CalcActual As clsAsActualBendingBuffer, _
                    ByVal AsShear As clsAsShear, _
                    ByVal DimConcreteFatigue As clsSectionConcreteSLS, _
                    ByVal Stirrup As clsStirrup)
        If Valid() Then
            ' Top and bottom steel stress ranges at the chosen cycle count, kept for later status,
            ' result and graph use.
            MxDFstTop = DimConcreteFatigue.AsTop.DeltaFst(SpanCykler.num)
            MxDFstBottom = DimConcreteFatigue.AsBottom.DeltaFst(SpanCykler.num)
            ' Copies the bend radius and the reduction choice into the stirrup before
            ' DeltaSigmaRsk is taken from it and before it is passed to the shear calculation.
            Stirrup.BockningsRadie = BockningsRadie.num
            Stirrup.Reduction_bent_bars = Reduction_bent_stirrups.Value
            ' RoadFaktor is set up from Lines.current, whereas the bending and shear calculations
            ' below use Lines.Fatigue.
            RoadFaktor.Init(Lines.current, CurrentNoOfSections, Palmgren_Miner_rule)
            Bending.FatBendCalc(Lines.Fatigue, CurrentNoOfSections, _
                            CalcActual, DimConcreteFatigue, _
                            SpanCykler.num, Lambda_c.num, Lambda_s_span.num, Lambda_s_support.num)
            DeltaSigmaRsk = Stirrup.DeltaSigmaRsk(SpanCykler.num)
            Shear.FatShear(Lines.Fatigue, CurrentNoOfSections, AsShear, DimConcreteFatigue.Concrete, SpanCykler.num, Stirrup, Lambda_s_support.num)
            ' The status list is built only after DeltaSigmaRsk and the stress ranges above hold
            ' this run's values.
            CreateStatusList(Lines.Fatigue, CurrentNoOfSections, DimConcreteFatigue.Concrete)
        End If
    End Sub
    ''' <summary>
    ''' Prints the input summary in the current language, followed by the four force tables. Nothing
    ''' is printed when Valid is false.
    ''' </summary>
    Public Sub Report(ByVal Lines As List(Of Integer), ByVal NumberOfSections As Integer)
        ' Entries 0 to 2 are the method headings chosen by Metod, and entries 3 to 8 are the
        ' labels of the rows written below, in the same order. The Swedish array must keep the
        ' same layout.
        Dim str_en = {"Fatigue Road bridge NN2...................................@", _
                             "Fatigue Railway bridge NN3................................@", _
                             "Fatigue Palmgren Miner rule...............................@", _
                             "Reduction for bent stirrups........................ -", _
                             "Mandrel Diameter................................... -.--  mm", _
                            "Lambda c........................................... -.--    ", _
                             "Lambda s span...................................... -.--    ", _
                             "Lambda s support................................... -.--", _
                             "Number of cycles................................... -----*10^3"}
        Dim str_sv = {"Fatigue Road bridge NN2...................................@", _
                             "Fatigue Railway bridge NN3................................@", _
                             "Fatigue Palmgren Miner rule...............................@", _
                             "Reduction_bent_stirrup............................. -", _
                             "BockningsRadie..................................... -.--  mm", _
                            "Lambda c........................................... -.--    ", _
                             "Lambda s span...................................... -.--    ", _
                             "Lambda s support................................... -.--", _
                             "Antal spänningscykler.............................. -----*10^3"}
        Dim str() As String
        If Valid() Then
            If clsfrm.CurrentLanguage = enumLanguage.Sv Then str = str_sv Else str = str_en
            synolorApp.Doc.AddRows(2)
            ' A method outside the three cases prints no heading line.
            Select Case Metod
                Case enumMethod.eMethod_NN2Road_bridge
                    synolorApp.Doc.AddText(str(0))
                Case enumMethod.eMethod_NN3Railway_bridge
                    synolorApp.Doc.AddText(str(1))
                Case enumMethod.eMethod_Palmgren_Miner_rule
                    synolorApp.Doc.AddText(str(2))
            End Select
            synolorApp.Doc.AddRows(1)
            synolorApp.Doc.AddWrite({"A", "T53", "A"}, {str(3), Reduction_bent_stirrups.ValueJN})
            synolorApp.Doc.AddWrite({"A", "T53", "F4.0"}, {str(4), BockningsRadie.nummm})
            synolorApp.Doc.AddWrite({"A", "T53", "F4.2"}, {str(5), Lambda_c.num})
            synolorApp.Doc.AddWrite({"A", "T53", "F4.2"}, {str(6), Lambda_s_span.num})
            synolorApp.Doc.AddWrite({"A", "T53", "F4.2"}, {str(7), Lambda_s_support.num})
            ' Cycles are printed in thousands. For example, 2,000,000 prints as 2000, and
            ' 1,234,567 becomes 1234.567, which rounds to 1235.
            synolorApp.Doc.AddWrite({"A", "T53", "I5"}, {str(8), Math.Round(SpanCykler.num * 0.001)})

            ' The tables are printed in this order: reinforcement bending, concrete bending,
            ' cyclic bending, shear.
            FatPrint(Lines, NumberOfSections, enumFatigueForces.eBendingReinforcment)
            FatPrint(Lines, NumberOfSections, enumFatigueForces.eBendingConcrete)
            FatPrint(Lines, NumberOfSections, enumFatigueForces.eCyclicBend)
            FatPrint(Lines, NumberOfSections, enumFatigueForces.eShear)
        End If
    End Sub
    ''' <summary>
    ''' Prints the fatigue heading on a new page, then the detailed results. The bending and shear
    ''' variants are chosen by the same method rules as the status checks.
    ''' </summary>
    Public Sub Result(ByVal Lines As List(Of Integer), ByVal NumberOfSections As Integer, ByVal fcdfat As Single, Stirrup As clsStirrup)
        If Valid() Then
            Dim rub As String
            If clsfrm.CurrentLanguage = enumLanguage.Sv Then rub = "Utmattning.......................@" Else rub = "Fatigue..........................@"
            synolorApp.Doc.MakeNewPage()
            synolorApp.Doc.AddRub(rub)
            Bending.Fat_NN106(Lines, NumberOfSections, Lambda_s_span.num, Lambda_s_support.num, MxDFstTop, MxDFstBottom)
            If RoadBridge Or Palmgren_Miner_rule Then
                Bending.Fat_687(Lines, NumberOfSections, Lambda_c.num, fcdfat)
            Else
                Bending.Fat_NN112(Lines, NumberOfSections, Lambda_c.num, fcdfat)
            End If
            If Palmgren_Miner_rule Then
                Shear.FatShear_687(Lines, NumberOfSections, Stirrup, SpanCykler.num)
            Else
                Shear.FatShearRes(Lines, NumberOfSections, Stirrup, SpanCykler.num)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds the fatigue force state for reinforcement bending at one section. It starts from the
    ''' permanent part, adds the variable part for a road bridge, collapses the envelope to the side
    ''' with the larger absolute moment, and then widens it by the cyclic min and max. bSupport
    ''' comes from RoadFaktor for a road bridge and is False for the other methods.
    ''' </summary>
    Sub GetFatBendReinf(ByRef lLinje As Integer, ByRef lNr As Integer, _
                    ByRef fNEdmin As Single, ByRef fMEdmin As Single, ByRef fVEdmin As Single, _
                    ByRef fNEdmax As Single, ByRef fMEdmax As Single, ByRef fVEdmax As Single, _
                    ByRef bSupport As Boolean)
        Dim fNEk0min, fMEk0min, fVEk0min, fNEk0max, fMEk0max, fVEk0max As Single
        Dim fFaktor As Single

        PermBending.Load(lLinje, lNr, fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax, Nothing)
        If RoadBridge Then
            VarBending.Load(lLinje, lNr, fNEk0min, fMEk0min, fVEk0min, fNEk0max, fMEk0max, fVEk0max, Nothing)
            fNEdmin = fNEdmin + fNEk0min
            fMEdmin = fMEdmin + fMEk0min
            fVEdmin = fVEdmin + fVEk0min
            fNEdmax = fNEdmax + fNEk0max
            fMEdmax = fMEdmax + fMEk0max
            fVEdmax = fVEdmax + fVEk0max
        End If
        'ok begränsning av spänningsvidd Sc !1
        If (Math.Abs(fMEdmax) > Math.Abs(fMEdmin)) Then
            fNEdmin = fNEdmax
            fMEdmin = fMEdmax
            fVEdmin = fVEdmax
        Else
            fNEdmax = fNEdmin
            fMEdmax = fMEdmin
            fVEdmax = fVEdmin
        End If

        'ok begränsning av spänningsvidd Sc !2
        CyclicBending.Load(lLinje, lNr, fNEk0min, fMEk0min, fVEk0min, fNEk0max, fMEk0max, fVEk0max, Nothing)
        If RoadBridge Then
            fFaktor = RoadFaktor.Faktor(lNr)
            bSupport = RoadFaktor.Support(lNr)
            ' Only road bridges scale the cyclic part by the section factor. Example: base 80,
            ' cyclic -20 and 30, fFaktor = 1.2 gives 56 and 116. Other methods add the cyclic forces
            ' unscaled.
            fNEdmin = fNEdmin + fNEk0min * fFaktor
            fMEdmin = fMEdmin + fMEk0min * fFaktor
            fVEdmin = fVEdmin + fVEk0min * fFaktor
            fNEdmax = fNEdmax + fNEk0max * fFaktor
            fMEdmax = fMEdmax + fMEk0max * fFaktor
            fVEdmax = fVEdmax + fVEk0max * fFaktor
        Else
            bSupport = False
            fNEdmin = fNEdmin + fNEk0min
            fMEdmin = fMEdmin + fMEk0min
            fVEdmin = fVEdmin + fVEk0min
            fNEdmax = fNEdmax + fNEk0max
            fMEdmax = fMEdmax + fMEk0max
            fVEdmax = fVEdmax + fVEk0max
        End If
    End Sub
    ''' <summary>
    ''' Same combination as GetFatBendReinf, except that the cyclic forces are always added without
    ''' the road factor and no support flag is returned.
    ''' </summary>
    Sub GetFatBendConc(ByRef lLinje As Integer, ByRef lNr As Integer, _
                    ByRef fNEdmin As Single, ByRef fMEdmin As Single, ByRef fVEdmin As Single, _
                    ByRef fNEdmax As Single, ByRef fMEdmax As Single, ByRef fVEdmax As Single)
        Dim fNEk0min, fMEk0min, fVEk0min, fNEk0max, fMEk0max, fVEk0max As Single
        PermBending.Load(lLinje, lNr, fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax, Nothing)
        If RoadBridge Then
            VarBending.Load(lLinje, lNr, fNEk0min, fMEk0min, fVEk0min, fNEk0max, fMEk0max, fVEk0max, Nothing)
            fNEdmin = fNEdmin + fNEk0min
            fMEdmin = fMEdmin + fMEk0min
            fVEdmin = fVEdmin + fVEk0min
            fNEdmax = fNEdmax + fNEk0max
            fMEdmax = fMEdmax + fMEk0max
            fVEdmax = fVEdmax + fVEk0max
        End If
        'ok begränsning av spänningsvidd Sc !1
        If (Math.Abs(fMEdmax) > Math.Abs(fMEdmin)) Then
            fNEdmin = fNEdmax
            fMEdmin = fMEdmax
            fVEdmin = fVEdmax
        Else
            fNEdmax = fNEdmin
            fMEdmax = fMEdmin
            fVEdmax = fVEdmin
        End If

        'ok begränsning av spänningsvidd Sc !2
        CyclicBending.Load(lLinje, lNr, fNEk0min, fMEk0min, fVEk0min, fNEk0max, fMEk0max, fVEk0max, Nothing)
        fNEdmin = fNEdmin + fNEk0min
        fMEdmin = fMEdmin + fMEk0min
        fVEdmin = fVEdmin + fVEk0min
        fNEdmax = fNEdmax + fNEk0max
        fMEdmax = fMEdmax + fMEk0max
        fVEdmax = fVEdmax + fVEk0max
    End Sub
    ''' <summary>
    ''' For concrete shear, the variable part is added whatever the method, and the governing side
    ''' is chosen by absolute shear force rather than by moment.
    ''' </summary>
    Sub GetFatShearConc(ByRef lLinje As Integer, ByRef lNr As Integer, _
        ByRef fNEdmin As Single, ByRef fMEdmin As Single, ByRef fVEdmin As Single, _
        ByRef fNEdmax As Single, ByRef fMEdmax As Single, ByRef fVEdmax As Single)
        Dim fN0min, fM0min, fV0min, fN0max, fM0max, fV0max As Single
        PermShear.Load(lLinje, lNr, fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax, Nothing)
        VarShear.Load(lLinje, lNr, fN0min, fM0min, fV0min, fN0max, fM0max, fV0max, Nothing)
        fNEdmin = fNEdmin + fN0min
        fMEdmin = fMEdmin + fM0min
        fVEdmin = fVEdmin + fV0min
        fNEdmax = fNEdmax + fN0max
        fMEdmax = fMEdmax + fM0max
        fVEdmax = fVEdmax + fV0max
        'ok begränsning av spänningsvidd
        If (Math.Abs(fVEdmax) > Math.Abs(fVEdmin)) Then
            fNEdmin = fNEdmax
            fMEdmin = fMEdmax
            fVEdmin = fVEdmax
        Else
            fNEdmax = fNEdmin
            fMEdmax = fMEdmin
            fVEdmax = fVEdmin
        End If

        CyclicShear.Load(lLinje, lNr, fN0min, fM0min, fV0min, fN0max, fM0max, fV0max, Nothing)
        fNEdmin = fNEdmin + fN0min
        fMEdmin = fMEdmin + fM0min
        fVEdmin = fVEdmin + fV0min
        fNEdmax = fNEdmax + fN0max
        fMEdmax = fMEdmax + fM0max
        fVEdmax = fVEdmax + fV0max
    End Sub
    ''' <summary>
    ''' Shear counterpart of GetFatBendReinf. The variable part is added only for a road bridge, the
    ''' governing side is chosen by absolute shear, and the cyclic part is scaled by RoadFaktor for
    ''' a road bridge. GetFatSecForces uses it only for road bridges.
    ''' </summary>
    Sub GetFatShearReinf(ByRef lLinje As Integer, ByRef lNr As Integer, _
           ByRef fNEdmin As Single, ByRef fMEdmin As Single, ByRef fVEdmin As Single, _
           ByRef fNEdmax As Single, ByRef fMEdmax As Single, ByRef fVEdmax As Single)
        Dim fNEk0min, fMEk0min, fVEk0min, fNEk0max, fMEk0max, fVEk0max As Single
        Dim fFaktor As Single

        PermShear.Load(lLinje, lNr, fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax, Nothing)
        If RoadBridge Then
            VarShear.Load(lLinje, lNr, fNEk0min, fMEk0min, fVEk0min, fNEk0max, fMEk0max, fVEk0max, Nothing)
            fNEdmin = fNEdmin + fNEk0min
            fMEdmin = fMEdmin + fMEk0min
            fVEdmin = fVEdmin + fVEk0min
            fNEdmax = fNEdmax + fNEk0max
            fMEdmax = fMEdmax + fMEk0max
            fVEdmax = fVEdmax + fVEk0max
        End If
        'ok begränsning av spänningsvidd Sc !1
        If (Math.Abs(fVEdmax) > Math.Abs(fVEdmin)) Then
            fNEdmin = fNEdmax
            fMEdmin = fMEdmax
            fVEdmin = fVEdmax
        Else
            fNEdmax = fNEdmin
            fMEdmax = fMEdmin
            fVEdmax = fVEdmin
        End If

        'ok begränsning av spänningsvidd Sc !2
        CyclicShear.Load(lLinje, lNr, fNEk0min, fMEk0min, fVEk0min, fNEk0max, fMEk0max, fVEk0max, Nothing)
        If RoadBridge Then
            fFaktor = RoadFaktor.Faktor(lNr)
            fNEdmin = fNEdmin + fNEk0min * fFaktor
            fMEdmin = fMEdmin + fMEk0min * fFaktor
            fVEdmin = fVEdmin + fVEk0min * fFaktor
            fNEdmax = fNEdmax + fNEk0max * fFaktor
            fMEdmax = fMEdmax + fMEk0max * fFaktor
            fVEdmax = fVEdmax + fVEk0max * fFaktor
        Else
            fNEdmin = fNEdmin + fNEk0min
            fMEdmin = fMEdmin + fMEk0min
            fVEdmin = fVEdmin + fVEk0min
            fNEdmax = fNEdmax + fNEk0max
            fMEdmax = fMEdmax + fMEk0max
            fVEdmax = fVEdmax + fVEk0max
        End If
    End Sub
    ''' <summary>
    ''' Prints one force table for the given type, with one row per line and per section that
    ''' omUtSnitt selects. The factor column appears only for a road bridge and only for the
    ''' reinforcement-bending and shear types.
    ''' </summary>
    Private Sub FatPrint(ByVal Lines As List(Of Integer), ByRef lAntalSnitt As Integer, _
            ByRef eFatTyp As enumFatigueForces)
        Dim fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax As Single
        Dim fFaktor As Single
        Dim str_en = {"Fatigue, Sections forces bending reinforcment.................@", _
                     "Fatigue, Sections forces bending concrete.....................@", _
                     "Fatigue, Sections forces cyclic bend..........................@", _
                     "Fatigue, Sections forces shear................................@", _
                     "           Min curve.................. Max curve...............", _
                   "Line Section   NEd      MEd      VEd     NEd       MEd      VEd", _
                     " no    no       kN      kNm       kN      kN       kNm       kN", _
                    "Line Section   NEd      MEd      VEd     NEd       MEd      VEd    Fakt", _
                     " no    no       kN      kNm       kN      kN       kNm       kN"}
        Dim str_sv = {"Fatigue, Sections forces bending reinforcment.................@", _
                     "Fatigue, Sections forces bending concrete.....................@", _
                     "Fatigue, Sections forces cyclic bend..........................@", _
                     "Fatigue, Sections forces shear................................@", _
                      "           Minkurva.................. Maxkurva.................", _
                   "Linje Snitt    NEd      MEd      VEd     NEd       MEd      VEd", _
                     " nr    nr       kN      kNm       kN      kN       kNm       kN", _
                    "Line Section   NEd      MEd      VEd     NEd       MEd      VEd", _
                     " no    no       kN      kNm       kN      kN       kNm       kN"}
        Dim str() As String
        Dim bSupportRoadbridge As Boolean
        If clsfrm.CurrentLanguage = enumLanguage.Sv Then str = str_sv Else str = str_en
        synolorApp.Doc.AddRows(2)
        ' The enum value is used directly as the title index, so the four table types must map to
        ' entries 0 to 3.
        synolorApp.Doc.AddText(str(eFatTyp))
        synolorApp.Doc.BeginTable(5)
        bSupportRoadbridge = RoadBridge And (eFatTyp = enumFatigueForces.eBendingReinforcment Or eFatTyp = enumFatigueForces.eShear)
        For Each lLinje In Lines
            For lNr = 0 To lAntalSnitt - 1
                If synolorApp.Construction.Reportstd.omUtSnitt(lNr) Then
                    GetFatSecForces(lLinje, lNr, eFatTyp, fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax)
                    ' Forces are scaled by 1000 for printing, so a stored 0.25 prints as 250.0.
                    fNEdmin *= 1000
                    fMEdmin *= 1000
                    fVEdmin *= 1000
                    fNEdmax *= 1000
                    fMEdmax *= 1000
                    fVEdmax *= 1000
                    ' The column headings are written only when PrintHeading(1) returns True.
                    If synolorApp.Doc.PrintHeading(1) Then
                        synolorApp.Doc.AddRows(1)
                        synolorApp.Doc.AddText(str(4))
                        If bSupportRoadbridge Then
                            ' Entries 7 and 8 carry the extra factor column heading.
                            synolorApp.Doc.AddText(str(7))
                            synolorApp.Doc.AddText(str(8))
                        Else
                            synolorApp.Doc.AddText(str(5))
                            synolorApp.Doc.AddText(str(6))
                        End If
                    End If
                    If bSupportRoadbridge Then
                        ' The printed factor is the same RoadFaktor value that the force methods
                        ' multiply the cyclic part by.
                        fFaktor = RoadFaktor.Faktor(lNr)
                        synolorApp.Doc.AddWrite({"A", "I6", "1X", "F9.1", "F9.1", "F9.1", "F9.1", "F9.1", "F9.1", "F6.2"}, _
                                    {clsLines.desc4(lLinje), lNr + 1, _
                                     fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax, fFaktor})

                    Else
                        ' As in the row above, the section number is printed one-based, as lNr +
                        ' 1.
                        synolorApp.Doc.AddWrite({"A", "I6", "1X", "F9.1", "F9.1", "F9.1", "F9.1", "F9.1", "F9.1"}, _
                             {clsLines.desc4(lLinje), lNr + 1, _
                           fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax})
                    End If
                End If
            Next
        Next
        synolorApp.Doc.EndTable()
    End Sub

    ''' <summary>
    ''' Chooses how the forces for one table row are assembled. Cyclic bending is the raw cyclic
    ''' set, and shear uses the road-bridge combination only for road bridges.
    ''' </summary>
    Private Sub GetFatSecForces(ByRef lLinje As Integer, ByRef lNr As Integer, _
        ByRef eFatTyp As enumFatigueForces, ByRef fNEdmin As Single, ByRef fMEdmin As Single, ByRef fVEdmin As Single, _
        ByRef fNEdmax As Single, ByRef fMEdmax As Single, ByRef fVEdmax As Single)
        Dim bSupportRoadBridge As Boolean
        If eFatTyp = enumFatigueForces.eBendingReinforcment Then
            GetFatBendReinf(lLinje, lNr, fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax, bSupportRoadBridge)
        ElseIf eFatTyp = enumFatigueForces.eBendingConcrete Then
            GetFatBendConc(lLinje, lNr, fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax)
        ElseIf eFatTyp = enumFatigueForces.eCyclicBend Then
            CyclicBending.Load(lLinje, lNr, fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax, Nothing)
        ElseIf eFatTyp = enumFatigueForces.eShear Then
            ' A road bridge prints the factor column beside forces that carry it.
            If RoadBridge Then
                GetFatShearReinf(lLinje, lNr, fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax)
            Else
                GetFatShearConc(lLinje, lNr, fNEdmin, fMEdmin, fVEdmin, fNEdmax, fMEdmax, fVEdmax)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the NN106 stresses of one section from the bending buffer and returns the min or the
    ''' max envelope. The min side is paired with MxDFstTop and the max side with MxDFstBottom.
    ''' </summary>
    Public Sub FatBendGrafSst(ByVal Line As Integer, ByRef iSnitt As Integer, _
                        ByRef e As enumEnvelope, ByRef Sst1 As Single, ByRef Sst2 As Single, _
                        ByRef DeltaSst As Single, ByRef MxDFst As Single)
        Dim Sst1Min, Sst2Min, DeltaSstMin, Sst1Max, Sst2Max, DeltaSstMax As Single
        Bending.FatBendFile.DataAccess(Line, iSnitt, enumFatBendBuffer.eFatNN106, Sst1Min, Sst2Min, DeltaSstMin, Sst1Max, Sst2Max, DeltaSstMax, "LOAD")
        If e = enumEnvelope.min Then
            Sst1 = Sst1Min
            Sst2 = Sst2Min
            DeltaSst = DeltaSstMin
            MxDFst = MxDFstTop
        Else
            Sst1 = Sst1Max
            Sst2 = Sst2Max
            DeltaSst = DeltaSstMax
            MxDFst = MxDFstBottom
        End If
    End Sub
    ''' <summary>
    ''' Fills x with section positions along the line and y with the curve chosen by KurvaSst, one
    ''' point per section. y must be empty on entry, because y(iSnitt) reads back the value just
    ''' added.
    ''' </summary>
    Public Sub GetPunkterSst(ByVal line As Integer, ByVal CurrentNoOfSections As Integer, _
                        ByRef e As enumEnvelope, ByRef MaxSst As Single, _
                        ByRef x As List(Of Single), ByRef y As List(Of Single))
        MaxSst = 0
        Dim Sst1, Sst2, DeltaSst, MxDFst As Single

        For iSnitt = 0 To CurrentNoOfSections - 1
            FatBendGrafSst(line, iSnitt, e, Sst1, Sst2, DeltaSst, MxDFst)
            Select Case m_KurvaSst
                Case enumKurvaSst.eSst1
                    y.Add(Sst1)
                Case enumKurvaSst.eSst2
                    y.Add(Sst2)
                Case enumKurvaSst.eDeltaSst
                    y.Add(DeltaSst)
                Case enumKurvaSst.eMaxDeltaFst
                    y.Add(MxDFst)
            End Select
            ' MaxSst starts at 0, so it stays 0 when every value is negative. For example, the
            ' values -5, 12 and 8 give 12.
            MaxSst = Math.Max(MaxSst, y(iSnitt))
            ' Position of the section along the line, taken from the geometry path.
            x.Add(synolorApp.Construction.Geometry.path.GetScrd(line, iSnitt))
        Next
    End Sub
    ''' <summary>
    ''' Returns the largest of the NN106 buffer maximum and the two stress ranges from the last
    ''' calc; before calc has run, both ranges are 0.
    ''' </summary>
    Public Function GetMaxSst() As Single
        Dim MaxSst As Single = Bending.FatBendFile.MaxSigma(enumFatBendBuffer.eFatNN106)
        MaxSst = Math.Max(Math.Max(MaxSst, MxDFstTop), MxDFstBottom)
        Return MaxSst

    End Function
End Class
