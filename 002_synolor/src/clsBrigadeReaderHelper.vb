Partial Public Class clsBrigadeReaderHelper
    Public Shared Function GetInputObject(fileName As String) As Input
    End Function
    Public Shared Sub CreateStruct(max As Mmax, min As Mmin, list As List(Of clsSectionForce_bas.structSectionForce_NMV))
    End Sub
    Public Shared Sub CreateStruct(max As Vmax, min As Vmin, list As List(Of clsSectionForce_bas.structSectionForce_NMV))
    End Sub
    Public Shared Sub CreateStruct_V(max As Vmax, min As Vmin, list As List(Of clsSectionShearForce_bas.structSectionForce_NMVV))
    End Sub
    Public Shared Sub CalculateDirectionData(el As Element, nodes As Dictionary(Of Integer, structNodeCoord), ByRef direction As StructNodeDirection)
    End Sub
End Class
