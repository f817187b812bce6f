''' <summary>
''' Classification of the bridge for class A and B vehicles: reference and new class values (x10)
''' and the vehicles' section forces.
''' </summary>
Public Class clsClassification
    Public ARef As New clsFlyttal
    Public BRef As New clsFlyttal
    Public ANew_bending As New clsFlyttal
    Public BNew_bending As New clsFlyttal
    Public Calc As New clsCheckJN
    ''' <summary>
    ''' True until the ULS forces without traffic have been stored, so that later runs keep them
    ''' while the ULS lists hold the classification forces.
    ''' </summary>
    Public store As Boolean = True
    Public ClassA_Bending As New clsSectionForce_bas(clsSectionForce_bas.enumType.ClassA_Bend)
    Public ClassB_Bending As New clsSectionForce_bas(clsSectionForce_bas.enumType.ClassB_Bend)
    Public ClassA_Shear As New clsSectionShearForce_bas(clsSectionShearForce_bas.enumType.ClassA_Shear)
    Public ClassB_Shear As New clsSectionShearForce_bas(clsSectionShearForce_bas.enumType.ClassB_Shear)
    Private NoTraffic_Bending As New Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV)
    Private NoTraffic_Shear As New Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce)

    ''' <summary>
    ''' Keeps a copy of the ULS bending forces without traffic.
    ''' </summary>
    Public Sub StoreULS_No_Traffic(list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV))
        NoTraffic_Bending = New Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV)(list)
    End Sub
    ''' <summary>
    ''' Keeps a copy of the ULS shear forces without traffic; stored after the bending forces, it
    ''' ends the storing.
    ''' </summary>
    Public Sub StoreULS_No_Traffic(list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce))
        NoTraffic_Shear = New Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce)(list)
        store = False
    End Sub
    ''' <summary>
    ''' The reference list: the forces without traffic plus the class A and B forces.
    ''' </summary>
    Public Sub MakeBendingSectionForceListRef(ByRef list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV))
        list = BendingList(1, 1)
    End Sub
    Public Sub MakeShearSectionForceListRef(ByRef list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce))
        list = ShearList(1, 1)
    End Sub
    ''' <summary>
    ''' The new list: as the reference list with the class forces scaled by new/reference value.
    ''' </summary>
    Public Sub MakeBendingSectionForceList(ByRef list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV))
        list = BendingList(ANew_bending.num / ARef.num, BNew_bending.num / BRef.num)
    End Sub
    Public Sub MakeShearSectionForceList(ByRef list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce))
        list = ShearList(ANew_bending.num / ARef.num, BNew_bending.num / BRef.num)
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
        Modifierad_SetIndataParam = Calc.Modifierad() Or ARef.Modifierad() Or BRef.Modifierad() Or
                                    ANew_bending.Modifierad() Or BNew_bending.Modifierad()
        If Modifierad_SetIndataParam Then SetIndataParam()
    End Function
    Public Sub SetIndataParam()
        synolorApp.InputParam.SetIndataParamText(enumInPar.eParam_Classification_Calc, Calc.ValueJN)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Classification_ARef, ARef.num)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Classification_BRef, BRef.num)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Classification_ANew_bending, ANew_bending.num)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Classification_BNew_bending, BNew_bending.num)
    End Sub
    ''' <summary>
    ''' The values are written together; a file without them leaves the defaults as they are.
    ''' </summary>
    Public Sub GetIndataParam()
        If Not synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eParam_Classification_Calc) Then Exit Sub
        Calc.ValueJN = synolorApp.InputParam.GetIndataParamText(enumInPar.eParam_Classification_Calc)
        ARef.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Classification_ARef)
        BRef.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Classification_BRef)
        ANew_bending.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Classification_ANew_bending)
        BNew_bending.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Classification_BNew_bending)
    End Sub

    Private Function BendingList(fA As Single, fB As Single) As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV)
        BendingList = New Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV)
        For Each pair As KeyValuePair(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV) In NoTraffic_Bending
            Dim f As clsSectionForce_bas.structSectionForce_NMV = pair.Value
            Dim a As clsSectionForce_bas.structSectionForce_NMV = ClassA_Bending.GetRow(pair.Key)
            Dim b As clsSectionForce_bas.structSectionForce_NMV = ClassB_Bending.GetRow(pair.Key)
            f.NEdmin += fA * a.NEdmin + fB * b.NEdmin
            f.MEdmin += fA * a.MEdmin + fB * b.MEdmin
            f.VEdmin += fA * a.VEdmin + fB * b.VEdmin
            f.NEdmax += fA * a.NEdmax + fB * b.NEdmax
            f.MEdmax += fA * a.MEdmax + fB * b.MEdmax
            f.VEdmax += fA * a.VEdmax + fB * b.VEdmax
            BendingList.Add(pair.Key, f)
        Next
    End Function
    Private Function ShearList(fA As Single, fB As Single) As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce)
        ShearList = New Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce)
        For Each pair As KeyValuePair(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce) In NoTraffic_Shear
            Dim f As clsSectionShearForce_bas.structSectionShearForce = pair.Value
            Dim a, b As clsSectionShearForce_bas.structSectionShearForce
            ClassA_Shear.m_SectionForceList.TryGetValue(pair.Key, a)
            ClassB_Shear.m_SectionForceList.TryGetValue(pair.Key, b)
            f.NEd += fA * a.NEd + fB * b.NEd
            f.MEd += fA * a.MEd + fB * b.MEd
            f.VEd += fA * a.VEd + fB * b.VEd
            f.VpEd += fA * a.VpEd + fB * b.VpEd
            ShearList.Add(pair.Key, f)
        Next
    End Function
End Class
