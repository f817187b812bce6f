''' <summary>
''' The design model: geometry, section, materials, parameters, section forces, reinforcements and
''' the calculation parts that work on them.
''' </summary>
Public MustInherit Class clsConcreteDesigner_bas
    Public ReadBrigadeFile As New clsBrigadeReader
    Public Language As New clsLanguage
    Public Geometry As New clsGeometry
    Public Tvarsnitt As New clsTvarsnitt
    Public BetongMaterial As New clsConcreteMaterial
    Public Parametrar As New clsParametrar
    Public AntalJarnPerLager As New clsAntalJarnPerLager
    Public OkMiljo As New clsMiljo
    Public UkMiljo As New clsMiljo
    Public AsTop As New clsReinforcementLayer
    Public AsBottom As New clsReinforcementLayer
    Public Stirrup As New clsStirrup
    Public DimConcreteULS As New clsSectionConcreteULS
    Public ULSBending As clsULSBending
    Public ULSShear As clsULSShear
    Public ULSBending_Ref As clsULSBending
    Public ULSShear_Ref As clsULSShear
    Public ShearBuffer As New clsShearBuffer
    Public ShearBuffer_Ref As New clsShearBuffer
    Public SLSCrackWidth As New clsSLSCrackWidth
    Public SLSCrackControl As New clsSLSCrackControl
    Public Fatigue As New clsFatigue
    Public Classification As New clsClassification
    Public Reportstd As New clsReportstd
    Public Graphics As New clsGraphics
    Public ListOfReinforcement As New List(Of clsReinforcment)
    Public CurrentReinforcment As clsReinforcment
    Public CurrentReinforcmentid As Integer = -1
    ''' <summary>
    ''' Every line index of the model.
    ''' </summary>
    Public Alllines As List(Of Integer) = clsLines.Lines

    Protected m_bReCalcULSandSLSReinforcement As Boolean
    Protected m_bValid As Boolean

    Public Sub New(e As enumPathType)
        ULSBending = New clsULSBending(e, DimConcreteULS)
        ULSShear = New clsULSShear(e, DimConcreteULS)
    End Sub

    Public MustOverride Function CheckModifierad(Optional ByVal bForceCalc As Boolean = False) As Boolean
    Protected MustOverride Function calc(Optional ByVal bForceCalc As Boolean = False) As Boolean

    Public Sub Initiera()
        Clear()
    End Sub

    ''' <summary>
    ''' Empties the model's lines, geometry, section forces and reinforcements.
    ''' </summary>
    Public Sub Clear()
        Geometry.Clear()
        clsLines.desc.Clear()
        ULSBending.Force.Clear()
        ULSShear.Force.Clear()
        SLSCrackWidth.Force.Clear()
        SLSCrackControl.Force.Clear()
        For Each force As clsSectionForce_bas In {Fatigue.PermBending, Fatigue.PermShear, Fatigue.VarBending,
                                                  Fatigue.VarShear, Fatigue.CyclicBending, Fatigue.CyclicShear,
                                                  Classification.ClassA_Bending, Classification.ClassB_Bending}
            force.Clear()
        Next
        Classification.ClassA_Shear.Clear()
        Classification.ClassB_Shear.Clear()
        ListOfReinforcement.Clear()
        CurrentReinforcment = Nothing
        CurrentReinforcmentid = -1
    End Sub

    ''' <summary>
    ''' Makes one reinforcement over every line of the model, with the most sections of a line, and
    ''' makes it the current one.
    ''' </summary>
    Public Sub AddReinforcment()
        Dim reinf As New clsReinforcment
        With reinf.Lines
            .All.AddRange(clsLines.Lines)
            .Fatigue.AddRange(clsLines.Lines)
            .ULSShear.AddRange(clsLines.Lines)
            .SLSBending.AddRange(clsLines.Lines)
        End With
        For Each line As Integer In clsLines.Lines
            reinf.NoOfSections = Math.Max(reinf.NoOfSections, Geometry.path.Count(line))
        Next
        ListOfReinforcement.Add(reinf)
        CurrentReinforcment = reinf
        CurrentReinforcmentid = ListOfReinforcement.Count - 1
    End Sub

    ''' <summary>
    ''' Sets the program's language from the culture that Language.ChangeLanguage set.
    ''' </summary>
    Public Sub SetLanguage()
        If Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "sv" Then
            clsfrm.Language = enumLanguage.Sv
        Else
            clsfrm.Language = enumLanguage.En
        End If
    End Sub

    Public Sub GetIndataParam()
        GetIndataParamStd()
    End Sub
    ''' <summary>
    ''' Takes the values the user sets from InputParam; a reinforcement is added for each one in the
    ''' file beyond those the model has, and each takes its stirrup ranges. The ULS section forces
    ''' are read only while their SetAndGetIndataParam is on.
    ''' </summary>
    Protected Overridable Sub GetIndataParamStd()
        BetongMaterial.GetIndataParam()
        Parametrar.GetIndataParam()
        SLSCrackWidth.GetIndataParam()
        SLSCrackControl.GetIndataParam()
        Classification.GetIndataParam()
        Reportstd.GetIndataParam()
        If ULSBending.Force.SetAndGetIndataParam Then ULSBending.Force.GetIndataParam()
        For i As Integer = ListOfReinforcement.Count To synolorApp.InputParam.GetIndataParamInteger(enumInPar.ecdb_Reinforcement_count) - 1
            AddReinforcment()
        Next
        For Each reinf As clsReinforcment In ListOfReinforcement
            reinf.GetIndataParam()
        Next
    End Sub

    ''' <summary>
    ''' Makes the support moment reduction per section that clsSectionForce_bas.GetDimMd reads. No
    ''' input sets a reduction, so the index is empty; True when it was made anew.
    ''' </summary>
    Public Function ForceReductionCheck() As Boolean
        If clsForceReduction.IndexMEdRed IsNot Nothing Then Return False
        clsForceReduction.IndexMEdRed = New Dictionary(Of Object, Object)
        Return True
    End Function
    ''' <summary>
    ''' Gives the stirrups the strut angle of Parametrar and the bar diameter of the current
    ''' reinforcement's last stirrup range, as a read stirrup file or an opened input file holds it.
    ''' </summary>
    Public Sub SetCommonCalcParameters()
        Stirrup.TetaDeg = Parametrar.Teta.num
        With CurrentReinforcment.AsShear.Data
            If .count() > 0 Then .Load(.count() - 1)
            Stirrup.Diameter = .Diameter.num
        End With
    End Sub
End Class
