''' <summary>
''' Holds one load case's design section forces per line and section: axial force N, moment M and
''' shear V, each as a min and a max value. They are kept in a dictionary at one thousandth of the
''' scale used by the editable fields, GetForce and Report, and are converted on every way in and
''' out. Values enter through Save from the six editable fields, through AddMax from a list of
''' cases, or through GetIndataParam from the program's input parameters. They leave through Load,
''' GetForce, the curve methods and Report, and GetDimMd adjusts moments at supports on the way out.
''' CountList gives each line's section count and bounds every loop over sections. Most methods
''' share the scratch fields SectionForce and keySectionForce, so each call overwrites what an
''' earlier call left there.
''' </summary>
Public Class clsSectionForce_bas
    ''' <summary>
    ''' These are the six editable fields, bounded to ±synolor.max_kraft by the constructor; Save
    ''' reads their num values and Load(iSection) writes them, in the scale 1000 times the stored
    ''' one.
    ''' </summary>
    Public NEdmin As New clsFlyttal
    Public MEdmin As New clsFlyttal
    Public VEdmin As New clsFlyttal
    Public NEdmax As New clsFlyttal
    Public MEdmax As New clsFlyttal
    Public VEdmax As New clsFlyttal
    Public Property Line As Integer
    Public Property Section As Integer
    ''' <summary>
    ''' This is only a default, since the constructor always overwrites it with its argument; the
    ''' type chooses the input parameter ids in InitRead and the text from Desc.
    ''' </summary>
    Public Property Type As enumType = enumType.ULSBending
    Public Property Vernr As Integer
    Public Enum enumType
        ULSBending      'Böjning                 ,
        ULSShear        'Tvärkraft
        SLSCrackControl 'Sprickbegränsning
        SLSCrackWidth   'Beräkning av sprickvidd
        FatPermBend     'Utmattning  permanent ,
        FatPermShear
        FatVarBend      'Utmattning  varierande,
        FatVarShear
        FatCyclicBend   'Utmattning  cyclisk,
        FatCyclicShear
        ClassA_Bend
        ClassA_Shear
        ClassB_Bend
        ClassB_Shear
    End Enum

    Protected Property AntalModifierad As Boolean
    Private m_iOldVerNrMin As Short
    Private m_iOldVerNrMax As Short
    ''' <summary>
    ''' Holds six input parameter ids in a fixed order: N, M and V for the min values, then N, M and
    ''' V for the max values. SetIndataParam and GetIndataParam address them by position 0 to 5.
    ''' </summary>
    Private enumInParList As New List(Of enumInPar)
    ''' <summary>
    ''' When False, SetIndataParam writes nothing; GetIndataParam does not check it.
    ''' </summary>
    Public Property SetAndGetIndataParam As Boolean
    ''' <summary>
    ''' Shared by all instances; when True, AddMax also keeps every case it receives so that
    ''' MdCurveAll can draw them.
    ''' </summary>
    Public Shared Property StoreEnvelopes As Boolean = False

    Public Structure structSectionForce_NMV
        Public NEdmin As Single
        Public MEdmin As Single
        Public VEdmin As Single
        Public NEdmax As Single
        Public MEdmax As Single
        Public VEdmax As Single
    End Structure

    ''' <summary>
    ''' Scratch record used by Save, Load, AddMax, GetIndataParam and both converters; Convert2kN
    ''' and Convert2MN change it in place, so it must be filled before they run.
    ''' </summary>
    Protected SectionForce As structSectionForce_NMV

    '2024-06-26 test med Dictionary
    Public Structure structkeySectionForce
        Public Line As Integer
        Public Section As Integer
    End Structure
    ''' <summary>
    ''' Scratch key reused by many methods; Save stores under it and Load overwrites it, so its
    ''' contents after any call belong to that call.
    ''' </summary>
    Protected keySectionForce As structkeySectionForce
    Public Structure structkeySectionForceAll
        Public Line As Integer
        Public Section As Integer
        Public row As Integer
    End Structure
    Protected keySectionForceall As structkeySectionForceAll
    ''' <summary>
    ''' Main store, keyed by line and section, holding values divided by 1000 relative to the
    ''' editable fields, GetForce and Report.
    ''' </summary>
    Public m_SectionForceList As New Dictionary(Of structkeySectionForce, structSectionForce_NMV)
    ''' <summary>
    ''' Keeps every case given to AddMax, unscaled, under line, section and the case's position in
    ''' the list; it is filled only while StoreEnvelopes is True.
    ''' </summary>
    Protected m_SectionForceListAll As New Dictionary(Of structkeySectionForceAll, structSectionForce_NMV)

    ''' <summary>
    ''' Maps a line number to the section index of the last key passed to SetCount for that line;
    ''' Count adds one to it.
    ''' </summary>
    Protected CountList As New Dictionary(Of Integer, Integer)

    Public Property RubReport As String
    ''' <summary>
    ''' Sets limits and display format on all six fields before InitRead fills the parameter list
    ''' for this type; the result of the Modifierad call is not kept.
    ''' </summary>
    Public Sub New(e As clsSectionForce_bas.enumType)
        Type = e
        ' Prepare format and limit values
        NEdmin.MinTal = -synolor.max_kraft
        NEdmin.MaxTal = synolor.max_kraft
        NEdmin.FormatTal = "######0.0"

        MEdmin.MinTal = -synolor.max_kraft
        MEdmin.MaxTal = synolor.max_kraft
        MEdmin.FormatTal = "######0.0"

        VEdmin.MinTal = -synolor.max_kraft
        VEdmin.MaxTal = synolor.max_kraft
        VEdmin.FormatTal = "######0.0"

        NEdmax.MinTal = -synolor.max_kraft
        NEdmax.MaxTal = synolor.max_kraft
        NEdmax.FormatTal = "######0.0"

        MEdmax.MinTal = -synolor.max_kraft
        MEdmax.MaxTal = synolor.max_kraft
        MEdmax.FormatTal = "######0.0"

        VEdmax.MinTal = -synolor.max_kraft
        VEdmax.MaxTal = synolor.max_kraft
        VEdmax.FormatTal = "######0.0"

        AntalModifierad = True

        ' Testa om någon ändring finns
        Modifierad()
        InitRead()
    End Sub
    ''' <summary>
    ''' Zeroes the six editable fields only; the stored dictionaries and counts are left as they
    ''' are.
    ''' </summary>
    Sub init()
        NEdmin.num = 0
        MEdmin.num = 0
        VEdmin.num = 0
        NEdmax.num = 0
        MEdmax.num = 0
        VEdmax.num = 0
        m_iOldVerNrMin = 0
        m_iOldVerNrMax = 0
    End Sub
    ''' <summary>
    ''' Fills enumInParList once for this instance's Type. ULSShear and the ClassA and ClassB types
    ''' match no case, so the list stays empty for them and indexing it in SetIndataParam or
    ''' GetIndataParam throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub InitRead()
        Select Case Type
            Case clsSectionForce_bas.enumType.ULSBending
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Ned_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Med_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Ved_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Ned_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Med_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Ved_Uk)
            Case clsSectionForce_bas.enumType.SLSCrackControl
                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_NEd_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_Med_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_VEd_Ok)

                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_NEd_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_MEd_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_VEd_Uk)
            Case clsSectionForce_bas.enumType.SLSCrackWidth
                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_NEd_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_MEd_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_VEd_ok)

                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_NEd_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_MEd_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_VEd_Uk)
            Case clsSectionForce_bas.enumType.FatPermBend
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_VEd_OK)

                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_VEd_UK)
            Case clsSectionForce_bas.enumType.FatPermShear
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_VEd_OK)

                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_VEd_UK)
            Case clsSectionForce_bas.enumType.FatVarBend
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_VEd_OK)

                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_VEd_UK)
            Case clsSectionForce_bas.enumType.FatVarShear
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_VEd_OK)

                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_VEd_UK)
            Case clsSectionForce_bas.enumType.FatCyclicBend
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_VEd_OK)

                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_VEd_UK)
            Case clsSectionForce_bas.enumType.FatCyclicShear
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_VEd_OK)

                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_VEd_UK)
        End Select
    End Sub
    Sub initialize(NoOfSections As Integer)

        m_SectionForceList.Clear()
        CountList.Clear()

        For iSection As Integer = 0 To NoOfSections - 1
            ' Resetting to Nothing zeroes all six values left by earlier use of the scratch
            ' record.
            SectionForce = Nothing
            SectionForce.MEdmax = 0.1
            keySectionForce.Line = 0
            keySectionForce.Section = iSection
            m_SectionForceList.Add(keySectionForce, SectionForce)
        Next
        ' With NoOfSections of zero the loop is skipped, and this records whatever key the shared
        ' field last held.
        SetCount(keySectionForce)

    End Sub
    Sub Add(NoOfSections As Integer)
        Dim cnt As Integer = Count(0)
        For iSection As Integer = cnt To NoOfSections - 1
            SectionForce = Nothing
            SectionForce.MEdmax = 0.1
            keySectionForce.Line = 0
            keySectionForce.Section = iSection
            m_SectionForceList.Add(keySectionForce, SectionForce)
        Next
        SetCount(keySectionForce)
    End Sub
    '2024-06-26 test med Dictionary
    Property SectionForceList As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV)
        Get
            Return m_SectionForceList
        End Get
        Set(value As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV))
            m_SectionForceList = value
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing for ULSShear, ClassA_Shear and ClassB_Shear, which have no case.
    ''' </summary>
    Function Desc() As String
        Select Case Type
            Case enumType.ULSBending
                Desc = "ULS Bending"
            Case enumType.SLSCrackControl
                Desc = "SLS Crack Control"
            Case enumType.SLSCrackWidth
                Desc = "SLS Crack Width"
            Case enumType.ClassA_Bend
                Desc = "Classification A Vehicel"
            Case enumType.ClassB_Bend
                Desc = "Classification B Vehicel"
            Case enumType.FatPermBend
                Desc = "Fatigue Permanent Bending"
            Case enumType.FatPermShear
                Desc = "Fatigue Permanent Shear"
            Case enumType.FatVarBend
                Desc = "Fatigue variable Bending"
            Case enumType.FatVarShear
                Desc = "Fatigue variable Shear"
            Case enumType.FatCyclicBend
                Desc = "Fatigue cyclic Bendning"
            Case enumType.FatCyclicShear
                Desc = "Fatigue cyclic Shear"
        End Select
    End Function
    ''' <summary>
    ''' Or evaluates without short-circuit, so all six fields' Modifierad flags are read on every
    ''' call.
    ''' </summary>
    Public Overridable Function Modifierad() As Boolean

        Modifierad = MEdmin.Modifierad Or
           NEdmin.Modifierad Or
           VEdmin.Modifierad Or
           MEdmax.Modifierad Or
           NEdmax.Modifierad Or
           VEdmax.Modifierad
    End Function
    ''' <summary>
    ''' Pushes the stored values back to the input parameters only when a field reports a change,
    ''' and returns that change flag.
    ''' </summary>
    Function Modifierad_SetIndataParam() As Boolean
        Modifierad_SetIndataParam = Modifierad()
        If Modifierad_SetIndataParam Then
            SetIndataParam()
        End If
    End Function

    ''' <summary>
    ''' Writes the store in dictionary enumeration order to positions 0, 1, 2 and so on, ignoring
    ''' the line in each key. Each value is multiplied by 1000, so GetIndataParam's division by 1000
    ''' restores it.
    ''' </summary>
    Public Overridable Sub SetIndataParam()
        If SetAndGetIndataParam Then
            Dim iPos As Integer = 0
            For Each pair As KeyValuePair(Of structkeySectionForce, structSectionForce_NMV) In m_SectionForceList
                ' Positions 0 to 2 of enumInParList receive the min values and positions 3 to 5
                ' the max values, matching the order in which InitRead adds them.
                synolor.synolorApp.InputParam.SetIndataParamSingle(enumInParList(0), pair.Value.NEdmin * 1000, iPos, 0)
                synolor.synolorApp.InputParam.SetIndataParamSingle(enumInParList(1), pair.Value.MEdmin * 1000, iPos, 0)
                synolor.synolorApp.InputParam.SetIndataParamSingle(enumInParList(2), pair.Value.VEdmin * 1000, iPos, 0)
                synolor.synolorApp.InputParam.SetIndataParamSingle(enumInParList(3), pair.Value.NEdmax * 1000, iPos, 0)
                synolor.synolorApp.InputParam.SetIndataParamSingle(enumInParList(4), pair.Value.MEdmax * 1000, iPos, 0)
                synolor.synolorApp.InputParam.SetIndataParamSingle(enumInParList(5), pair.Value.VEdmax * 1000, iPos, 0)
                iPos += 1
            Next
        End If
    End Sub
    Public Overridable Sub GetIndataParam()

        Dim iPos As Integer = 0
        Dim ObDefinerad As Boolean = False

        m_SectionForceList.Clear()
        CountList.Clear()
        ' Only enumInParList(0) is checked for presence; the other five are read at the same
        ' position regardless.
        While synolor.synolorApp.InputParam.GetOmIndataDefinierat(enumInParList(0), iPos, 0)
            SectionForce.NEdmin = synolor.synolorApp.InputParam.GetIndataParamSingle(enumInParList(0), iPos, 0) / 1000
            SectionForce.MEdmin = synolor.synolorApp.InputParam.GetIndataParamSingle(enumInParList(1), iPos, 0) / 1000
            SectionForce.VEdmin = synolor.synolorApp.InputParam.GetIndataParamSingle(enumInParList(2), iPos, 0) / 1000

            SectionForce.NEdmax = synolor.synolorApp.InputParam.GetIndataParamSingle(enumInParList(3), iPos, 0) / 1000
            SectionForce.MEdmax = synolor.synolorApp.InputParam.GetIndataParamSingle(enumInParList(4), iPos, 0) / 1000
            SectionForce.VEdmax = synolor.synolorApp.InputParam.GetIndataParamSingle(enumInParList(5), iPos, 0) / 1000

            keySectionForce.Line = 0
            keySectionForce.Section = iPos
            m_SectionForceList.Add(keySectionForce, SectionForce)
            iPos += 1
            ObDefinerad = True
        End While

        ' When no position is defined the counts stay empty, so Count returns 0 and Valid returns
        ' False.
        If ObDefinerad Then SetCount(keySectionForce)


    End Sub
    ''' <summary>
    ''' Empties both stores and the counts; the editable fields keep their values.
    ''' </summary>
    Sub Clear()
        m_SectionForceList.Clear()
        m_SectionForceListAll.Clear()
        CountList.Clear()
    End Sub

    ''' <summary>
    ''' Reduces a list of load cases to one entry for the line and section: the max triple comes
    ''' from the case with the largest MEdmax, and the min triple from the case with the smallest
    ''' MEdmin. N and V therefore stay with the moment of their own case. For example, max triples
    ''' of (10, 120, 5) and (-3, 150, 8) give -3, 150, 8, which are stored as -0.003, 0.15, 0.008.
    ''' </summary>
    Sub AddMax(ByRef Line As Integer, ByRef Section As Integer, ByRef ForceList As List(Of structSectionForce_NMV))
        Dim i As Integer
        Dim keyMax As structkeySectionForce

        keyMax = Nothing
        keyMax.Line = Line
        keyMax.Section = Section

        ' Search for max value
        Dim First As Boolean = True
        ' The first case seeds both triples; later cases replace them only on a strictly larger or
        ' smaller moment, so ties keep the earlier case. With an empty list, SectionForce keeps
        ' what the last call left in it and is divided by 1000 again.
        For Each s In ForceList
            If First Then
                SectionForce.NEdmax = s.NEdmax
                SectionForce.MEdmax = s.MEdmax
                SectionForce.VEdmax = s.VEdmax
                SectionForce.NEdmin = s.NEdmin
                SectionForce.MEdmin = s.MEdmin
                SectionForce.VEdmin = s.VEdmin
            Else
                If s.MEdmax > SectionForce.MEdmax Then
                    SectionForce.NEdmax = s.NEdmax
                    SectionForce.MEdmax = s.MEdmax
                    SectionForce.VEdmax = s.VEdmax
                End If
                If s.MEdmin < SectionForce.MEdmin Then
                    SectionForce.NEdmin = s.NEdmin
                    SectionForce.MEdmin = s.MEdmin
                    SectionForce.VEdmin = s.VEdmin
                End If
            End If
            First = False
        Next
        Convert2MN()
        ' Add throws ArgumentException if this line and section already exist, whereas Save
        ' overwrites.
        m_SectionForceList.Add(keyMax, SectionForce)
        SetCount(keyMax)

        ' The envelope copies are stored as received, without the division by 1000 applied to the
        ' main entry, and row is the case's index in ForceList.
        If StoreEnvelopes Then
            With keySectionForceall
                .Line = Line
                .Section = Section
            End With
            i = 0
            For Each s In ForceList
                keySectionForceall.row = i
                m_SectionForceListAll.Add(keySectionForceall, s)
                i += 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns the stored values multiplied by 1000 and rounded to two decimals, so 0.123456
    ''' becomes 123.46. A missing key yields all zeros rather than an error, because TryGetValue
    ''' leaves the default record.
    ''' </summary>
    Function GetForce(ByRef Line As Integer,
                      ByRef Section As Integer) As structSectionForce_NMV
        Dim k As structkeySectionForce
        k = Nothing
        k.Line = Line
        k.Section = Section
        GetForce = Nothing
        ' garantera att allt lämnas i kN
        m_SectionForceList.TryGetValue(k, GetForce)
        GetForce.NEdmin = Math.Round(GetForce.NEdmin * 1000, 2)
        GetForce.MEdmin = Math.Round(GetForce.MEdmin * 1000, 2)
        GetForce.VEdmin = Math.Round(GetForce.VEdmin * 1000, 2)
        GetForce.NEdmax = Math.Round(GetForce.NEdmax * 1000, 2)
        GetForce.MEdmax = Math.Round(GetForce.MEdmax * 1000, 2)
        GetForce.VEdmax = Math.Round(GetForce.VEdmax * 1000, 2)
    End Function
    ''' <summary>
    ''' Returns the raw stored values without scaling, or all zeros when the key is absent.
    ''' </summary>
    Function GetRow(keySectionForce As structkeySectionForce) As structSectionForce_NMV

        GetRow = Nothing
        m_SectionForceList.TryGetValue(keySectionForce, GetRow)

    End Function
    ''' <summary>
    ''' Stores the six editable fields under the Line property and either the Section property or,
    ''' when iSection is given, that index; -1 means use Section. Values are divided by 1000, so a
    ''' field value of 250 is stored as 0.25.
    ''' </summary>
    Sub Save(Optional iSection As Integer = -1)
        SectionForce.NEdmin = NEdmin.num
        SectionForce.MEdmin = MEdmin.num
        SectionForce.VEdmin = VEdmin.num
        SectionForce.NEdmax = NEdmax.num
        SectionForce.MEdmax = MEdmax.num
        SectionForce.VEdmax = VEdmax.num
        ' garantera att allt lagras i MN
        Convert2MN()
        keySectionForce.Line = Line
        If iSection = -1 Then
            keySectionForce.Section = Section
        Else
            keySectionForce.Section = iSection
        End If
        ' An existing key is overwritten without touching the count. Only a new key calls
        ' SetCount, which replaces the line's count with this section, so adding section 2 after
        ' section 4 makes Count return 3.
        If m_SectionForceList.ContainsKey(keySectionForce) Then
            m_SectionForceList.Item(keySectionForce) = SectionForce
        Else
            m_SectionForceList.Add(keySectionForce, SectionForce)
            SetCount(keySectionForce)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the counts from every stored key; for each line, the section of the key enumerated
    ''' last wins.
    ''' </summary>
    Sub SetCount()
        For Each pair As KeyValuePair(Of structkeySectionForce, structSectionForce_NMV) In m_SectionForceList
            SetCount(pair.Key)
        Next
    End Sub
    ''' <summary>
    ''' Replaces the value rather than keeping the larger one, so the count follows the most recent
    ''' key recorded for the line.
    ''' </summary>
    Private Sub SetCount(keySectionForce As structkeySectionForce)
        If CountList.ContainsKey(keySectionForce.Line) Then
            CountList(keySectionForce.Line) = keySectionForce.Section
        Else
            CountList.Add(keySectionForce.Line, keySectionForce.Section)
        End If
    End Sub
    ''' <summary>
    ''' Returns 0 only when no line has counts; asking for a line not in CountList while other lines
    ''' exist throws KeyNotFoundException.
    ''' </summary>
    Function Count(line As Integer) As Integer
        If CountList.Count = 0 Then
            Count = 0
        Else
            Count = (CountList(line) + 1)
        End If
    End Function
    ''' <summary>
    ''' Returns the largest recorded section index over all lines plus one; with no counts it still
    ''' returns 1.
    ''' </summary>
    Function MaxCount() As Integer

        MaxCount = 0
        For Each c As KeyValuePair(Of Integer, Integer) In CountList
            MaxCount = Math.Max(c.Value, MaxCount)
        Next
        MaxCount = MaxCount + 1
    End Function
    Function Valid() As Boolean
        Valid = (CountList.Count > 0)
    End Function
    ''' <summary>
    ''' Inverse of Save for one section of the Line property: reads the stored entry, multiplies it
    ''' by 1000 and fills the editable fields. A missing key throws KeyNotFoundException, since
    ''' nothing here catches it.
    ''' </summary>
    Sub Load(iSection As Integer)

        keySectionForce.Line = Line
        keySectionForce.Section = iSection
        SectionForce = m_SectionForceList(keySectionForce)
        Convert2kN()
        NEdmin.num = SectionForce.NEdmin
        MEdmin.num = SectionForce.MEdmin
        VEdmin.num = SectionForce.VEdmin
        NEdmax.num = SectionForce.NEdmax
        MEdmax.num = SectionForce.MEdmax
        VEdmax.num = SectionForce.VEdmax
    End Sub
    ''' <summary>
    ''' Copies one stored entry into the ByRef outputs. Only an szEnhet of "kN" or "LOKN" scales by
    ''' 1000; any other value, including Nothing, returns the stored scale. On a missing key a
    ''' message box names the line and section, and the outputs keep the values the caller passed
    ''' in.
    ''' </summary>
    Sub Load(ByVal iLine As Integer, ByVal iSection As Integer,
             ByRef NEdmin As Single, ByRef MEdmin As Single, ByRef VEdmin As Single,
             ByRef NEdmax As Single, ByRef MEdmax As Single, ByRef VEdmax As Single,
             Optional szEnhet As String = Nothing)

        keySectionForce.Line = iLine
        keySectionForce.Section = iSection
        Try
            SectionForce = m_SectionForceList(keySectionForce)

            If szEnhet = "kN" Or
               szEnhet = "LOKN" Then
                Convert2kN()
            End If

            NEdmin = SectionForce.NEdmin
            MEdmin = SectionForce.MEdmin
            VEdmin = SectionForce.VEdmin
            NEdmax = SectionForce.NEdmax
            MEdmax = SectionForce.MEdmax
            VEdmax = SectionForce.VEdmax

        Catch ex As Exception
            Dim mt As String

            mt = "SectionForce" & iLine & " / " & iSection

            MsgBox(mt)
        End Try

    End Sub
    ''' <summary>
    ''' Gives the extreme moment over several lines at one section, in the stored scale: the
    ''' smallest MEdmin when e is min, otherwise the largest MEdmax. An empty Lines returns the
    ''' start value 999999 or -999999, and a missing key throws.
    ''' </summary>
    Function MEd(ByVal Lines As List(Of Integer), ByVal iSection As Integer, ByRef e As enumEnvelope) As Single
        Dim Max As Single = -999999
        Dim Min As Single = 999999


        For Each iLine As Integer In Lines
            keySectionForce.Line = iLine
            keySectionForce.Section = iSection

            SectionForce = m_SectionForceList(keySectionForce)
            If e = enumEnvelope.min Then
                Min = Math.Min(SectionForce.MEdmin, Min)
            Else
                Max = Math.Max(SectionForce.MEdmax, Max)
            End If
        Next

        If e = enumEnvelope.min Then
            MEd = Min
        Else
            MEd = Max
        End If

    End Function
    ''' <summary>
    ''' Same as the eight-value Load but without shear, and only "kN" scales the values; "LOKN" does
    ''' not scale here.
    ''' </summary>
    Sub Load(ByVal iLine As Integer, ByVal iSection As Integer,
             ByRef NEdmin As Single, ByRef MEdmin As Single,
             ByRef NEdmax As Single, ByRef MEdmax As Single,
             Optional szEnhet As String = Nothing)

        keySectionForce.Line = iLine
        keySectionForce.Section = iSection
        Try
            SectionForce = m_SectionForceList(keySectionForce)

            If szEnhet = "kN" Then
                Convert2kN()
            End If
            NEdmin = SectionForce.NEdmin
            MEdmin = SectionForce.MEdmin
            NEdmax = SectionForce.NEdmax
            MEdmax = SectionForce.MEdmax

        Catch ex As Exception
            Dim mt As String

            mt = "SectionForce" & iLine & "/" & iSection

            MsgBox(mt)

        End Try

    End Sub

    ''' <summary>
    ''' Empty in this class, so calling it has no effect unless a derived class overrides it.
    ''' </summary>
    Public Overridable Sub GetValuesFromCsvFile(szFilePath As String)
    End Sub
    ''' <summary>
    ''' Multiplies the shared scratch record by 1000 in place, so 0.25 becomes 250; calling it twice
    ''' scales twice.
    ''' </summary>
    Private Sub Convert2kN()
        ' garantera att allt lämnas i kN
        With SectionForce
            .NEdmin = .NEdmin * 1000
            .MEdmin = .MEdmin * 1000
            .VEdmin = .VEdmin * 1000
            .NEdmax = .NEdmax * 1000
            .MEdmax = .MEdmax * 1000
            .VEdmax = .VEdmax * 1000
        End With
    End Sub
    ''' <summary>
    ''' Divides the shared scratch record by 1000 in place; Save and AddMax call it just before
    ''' storing.
    ''' </summary>
    Private Sub Convert2MN()
        With SectionForce
            .NEdmin = .NEdmin / 1000
            .MEdmin = .MEdmin / 1000
            .VEdmin = .VEdmin / 1000
            .NEdmax = .NEdmax / 1000
            .MEdmax = .MEdmax / 1000
            .VEdmax = .VEdmax / 1000
        End With
    End Sub
    ''' <summary>
    ''' Returns one section's forces in the stored scale. When clsForceReduction.IndexMEdRed has an
    ''' entry for this section number, the two moments are replaced, while N and V are left
    ''' unreduced. The lookup uses the section index only, so the same entry applies on every line.
    ''' </summary>
    Sub GetDimMd(ByRef iLine As Integer, ByRef iSection As Integer,
                         ByRef NEdmin As Single, ByRef MEdmin As Single, ByRef VEdmin As Single,
                         ByRef NEdmax As Single, ByRef MEdmax As Single, ByRef VEdmax As Single)

        Dim xkrd As Single
        Dim MEdmin1 As Single
        Dim MEdmax1 As Single
        Dim xkrd1 As Single
        Dim MEdmin2 As Single
        Dim MEdmax2 As Single
        Dim xkrd2 As Single

        Load(iLine, iSection, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax, Nothing)

        If clsForceReduction.IndexMEdRed.ContainsKey(iSection) Then

            Dim MEdForceRowReduction = clsForceReduction.IndexMEdRed(iSection)

            Select Case MEdForceRowReduction.eMoment

                Case enumForceRowReduction.rb8
                    ' rb8 adds |VEdmin|·width/4 to MEdmin and subtracts |VEdmax|·width/4 from
                    ' MEdmax. With width 0.4, MEdmin -2.0 and VEdmin -0.8 give -1.92, and MEdmax
                    ' 1.5 and VEdmax 0.6 give 1.44.
                    MEdmin = MEdmin + Math.Abs(VEdmin) * MEdForceRowReduction.UpplagsBredd.num / 4
                    MEdmax = MEdmax - Math.Abs(VEdmax) * MEdForceRowReduction.UpplagsBredd.num / 4
                ' Reads the moments and coordinates of RedSection and the section after it. The
                ' edge lies half the support width from one of them: back from the second section
                ' when Left is set, forward from the first otherwise.
                Case enumForceRowReduction.SupportEdge
                    ' Bestäm MEd i kanten av upplaget
                    GetDimMdxkrd(iLine, MEdForceRowReduction.RedSection, MEdmin1, MEdmax1, xkrd1)
                    GetDimMdxkrd(iLine, MEdForceRowReduction.RedSection + 1, MEdmin2, MEdmax2, xkrd2)
                    If MEdForceRowReduction.Left Then
                        xkrd = xkrd2 - MEdForceRowReduction.UpplagsBredd.num / 2
                    Else
                        ' Right adge of the interesting part of the beam
                        xkrd = xkrd1 + MEdForceRowReduction.UpplagsBredd.num / 2
                    End If
                    ' Both moments come from YIntp, given the two sections' coordinates and values
                    ' and the edge coordinate. For example, xkrd1 10.0, xkrd2 10.5 and width 0.4
                    ' with Left give an xkrd of 10.3.
                    MEdmin = YIntp(xkrd1, MEdmin1, xkrd2, MEdmin2, xkrd)
                    MEdmax = YIntp(xkrd1, MEdmax1, xkrd2, MEdmax2, xkrd)
                ' FE_ElementEdge takes both moments directly from RedSection on the same line.
                Case enumForceRowReduction.FE_ElementEdge
                    GetDimMdxkrd(iLine, MEdForceRowReduction.RedSection, MEdmin, MEdmax, xkrd)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Loads only the two moments of a section in the stored scale, sending N and V into one
    ''' discarded variable, and returns the section's coordinate from the geometry path.
    ''' </summary>
    Sub GetDimMdxkrd(ByRef iLine As Integer, ByRef iSection As Integer,
                         ByRef MEdmin As Single, ByRef MEdmax As Single, ByRef fxkrd As Single)
        '060407
        Dim TmpDummy As Single

        Load(iLine, iSection, TmpDummy, MEdmin, TmpDummy, TmpDummy, MEdmax, TmpDummy, Nothing)
        fxkrd = synolorApp.Construction.Geometry.path.GetScrd(iLine, iSection)
    End Sub

    ''' <summary>
    ''' Writes a table of all reported sections for the given lines in kN, one row per section with
    ''' the line text, the one-based section number and the six values.
    ''' </summary>
    Sub Report(ByRef lines As List(Of Integer), Optional ByVal szRub As String = "ULS, Applied forces for bending design........................@")
        Const Enhet As String = "kN"
        Dim ReportFileNameRub2 As String()
        Dim ReportFileNameRub2Sv As String()
        Dim ReportFileNameRub2En As String() = {
            "           Min curve.................. " &
            "Max curve...............",
            "Line Section   NEd      MEd      VEd     " &
            "NEd       MEd      VEd",
            " no    no       kN      kNm       kN     " &
            " kN       kNm       kN"}
        ReportFileNameRub2Sv = {
            "           Minkurva.................. " &
            "Maxkurva.................",
            "Linje Snitt    NEd      MEd      VEd     " &
            "NEd       MEd      VEd",
            " nr    nr       kN      kNm       kN     " &
            " kN       kNm       kN"}
        Dim NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax As Single

        Dim UtnyttandeFel As Boolean

        If clsfrm.CurrentLanguage() = enumLanguage.Sv Then
            ReportFileNameRub2 = ReportFileNameRub2Sv
        Else
            ReportFileNameRub2 = ReportFileNameRub2En
        End If

        ' VB compares a string with Nothing as if it were an empty string, so both Nothing and ""
        ' skip the title.
        If szRub <> Nothing Then
            synolorApp.Doc.AddRows(2)
            synolorApp.Doc.AddText(szRub)
        End If

        synolorApp.Doc.BeginTable(0)

        For Each iLine In lines
            ' Count(iLine) throws for a line without counts when other lines have them; only
            ' sections for which omUtSnitt is True are printed.
            For iSection As Integer = 0 To Count(iLine) - 1
                If synolorApp.Construction.Reportstd.omUtSnitt(iSection) Then
                    Load(iLine, iSection, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax, Enhet)

                    ' Column headings are added whenever the document asks for them; only the
                    ' second and third heading rows are written.
                    If synolorApp.Doc.PrintHeading() Then
                        synolorApp.Doc.AddRows(1)
                        synolorApp.Doc.AddText(ReportFileNameRub2(1))
                        synolorApp.Doc.AddText(ReportFileNameRub2(2))
                        UtnyttandeFel = False
                    End If
                    ' The format list has nine items for eight values because 1X is a spacing item
                    ' between the section number and NEdmin.
                    synolorApp.Doc.AddWrite(
                        {"A", "I6", "1X", "F9.1", "F9.1", "F9.1", "F9.1", "F9.1", "F9.1"},
                        {clsLines.Desc4(iLine), iSection + 1,
                        NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax})
                End If
            Next
        Next
        synolorApp.Doc.EndTable()
    End Sub
    ''' <summary>
    ''' Appends one point per section to scrd and MEd without clearing them: the section coordinate
    ''' and the reduced moment from GetDimMd multiplied by 1000.
    ''' </summary>
    Sub MdCurve(ByVal e As enumEnvelope, ByRef line As Integer, ByRef scrd As List(Of Single), ByRef MEd As List(Of Single))
        Dim Nmin As Single, Nmax As Single
        Dim Mmin As Single, Mmax As Single
        Dim Vmin As Single, Vmax As Single
        Dim s As Single

        For i As Integer = 0 To Count(line) - 1
            GetDimMd(line, i, Nmin, Mmin, Vmin, Nmax, Mmax, Vmax)
            s = synolorApp.Construction.Geometry.path.GetScrd(line, i)
            scrd.Add(s)
            If e = enumEnvelope.min Then
                MEd.Add(Mmin * 1000)
            Else
                MEd.Add(Mmax * 1000)
            End If
        Next


    End Sub
    ''' <summary>
    ''' Draws one stored case: if section 0 of the given row exists, it appends every section's
    ''' coordinate and moment, adding the moments as stored without scaling. Returns False when
    ''' envelopes are not kept or the row is absent.
    ''' </summary>
    Function MdCurveAll(ByVal e As enumEnvelope, ByRef line As Integer,
                        ByVal row As Integer, ByRef scrd As List(Of Single),
                        ByRef MEd As List(Of Single)) As Boolean

        Dim s As Single
        ' This local record hides the shared SectionForce field, so the scratch state of the main
        ' store is left untouched.
        Dim SectionForce As structSectionForce_NMV

        If StoreEnvelopes Then
            With keySectionForceall
                .Line = line
                .Section = 0
                .row = row
                If m_SectionForceListAll.ContainsKey(keySectionForceall) Then

                    For iSection As Integer = 0 To Count(line) - 1
                        keySectionForceall.Section = iSection
                        ' A later section missing for this row leaves the local record at zeros,
                        ' because TryGetValue resets it to its default.
                        m_SectionForceListAll.TryGetValue(keySectionForceall, SectionForce)
                        s = synolorApp.Construction.Geometry.path.GetScrd(line, iSection)
                        scrd.Add(s)
                        If e = enumEnvelope.min Then
                            MEd.Add(SectionForce.MEdmin)
                        Else
                            MEd.Add(SectionForce.MEdmax)
                        End If
                    Next
                    Return True
                Else
                    Return False
                End If
            End With
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Works like MdCurve but collects NEdmin or NEdmax multiplied by 1000.
    ''' </summary>
    Sub NdCurve(ByVal e As enumEnvelope, ByRef line As Integer, ByRef scrd As List(Of Single), ByRef NEd As List(Of Single))
        Dim Nmin As Single, Nmax As Single
        Dim Mmin As Single, Mmax As Single
        Dim Vmin As Single, Vmax As Single
        Dim s As Single

        For i As Integer = 0 To Count(line) - 1
            GetDimMd(line, i, Nmin, Mmin, Vmin, Nmax, Mmax, Vmax)
            s = synolorApp.Construction.Geometry.path.GetScrd(line, i)
            scrd.Add(s)
            If e = enumEnvelope.min Then
                NEd.Add(Nmin * 1000)
            Else
                NEd.Add(Nmax * 1000)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Sets MaxMin(0) to the smallest and MaxMin(1) to the largest of the reduced moments and axial
    ''' forces taken together over all lines and sections, then multiplies both by 1000. The array
    ''' needs at least two elements, and with no sections the results are 1e12 and -1e12.
    ''' </summary>
    Sub MaxMin(ByRef MaxMin() As Single)
        Dim NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax As Single

        MaxMin(0) = 1000000000
        MaxMin(1) = -1000000000
        ' Lines are walked from 0 to clsLines.Count - 1, so once any line has counts every line
        ' index in that range must have them, or Count throws.
        For iLine As Integer = 0 To clsLines.Count - 1
            For iSection As Integer = 0 To Count(iLine) - 1
                GetDimMd(iLine, iSection, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax)
                MaxMin(0) = Math.Min(MEdmin, MaxMin(0))
                MaxMin(1) = Math.Max(MEdmax, MaxMin(1))
                MaxMin(0) = Math.Min(NEdmin, MaxMin(0))
                MaxMin(1) = Math.Max(NEdmax, MaxMin(1))
            Next
        Next
        MaxMin(0) = MaxMin(0) * 1000
        MaxMin(1) = MaxMin(1) * 1000
    End Sub
    Public Function GetSectionForceList() As Dictionary(Of structkeySectionForce, structSectionForce_NMV)
        Return m_SectionForceList
    End Function


    ''' <summary>
    ''' Loads the shared StoreEnvelopes flag from the application settings.
    ''' </summary>
    Private Sub GetSettings()
        StoreEnvelopes = My.Settings.StoreEnvelopes
    End Sub


    ''' <summary>
    ''' Copies the shared flag into the application settings and saves them, so the flag persists.
    ''' </summary>
    Private Sub SetSettings()
        My.Settings.StoreEnvelopes = StoreEnvelopes
        My.Settings.Save()
    End Sub
End Class
