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
    End Function
End Class
