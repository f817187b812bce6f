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
    Public store As Boolean
    Public ClassA_Bending As New clsSectionForce_bas(clsSectionForce_bas.enumType.ClassA_Bend)
    Public ClassB_Bending As New clsSectionForce_bas(clsSectionForce_bas.enumType.ClassB_Bend)
    Public ClassA_Shear As New clsSectionShearForce_bas(clsSectionShearForce_bas.enumType.ClassA_Shear)
    Public ClassB_Shear As New clsSectionShearForce_bas(clsSectionShearForce_bas.enumType.ClassB_Shear)

    Public Sub StoreULS_No_Traffic(list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV))
    End Sub
    Public Sub StoreULS_No_Traffic(list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce))
    End Sub
    Public Sub MakeBendingSectionForceListRef(ByRef list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV))
    End Sub
    Public Sub MakeShearSectionForceListRef(ByRef list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce))
    End Sub
    Public Sub MakeBendingSectionForceList(ByRef list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV))
    End Sub
    Public Sub MakeShearSectionForceList(ByRef list As Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionShearForce_bas.structSectionShearForce))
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
End Class
