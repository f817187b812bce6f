Partial Public Class clsGeometry
    ''' <summary>
    ''' The BRIGADE model's shell structure: node coordinates, the elements at each node and the
    ''' direction at each outer node.
    ''' </summary>
    Public Shapes As New clsShapes
    Public NodeCoupling As New Dictionary(Of String, structNodeCoupling)
    Public CornerNodes As New Dictionary(Of String, StructNodeDirection)

    Public Sub Clear()
        path.clear()
        Shapes.NodeRepresentations.Clear()
        NodeCoupling.Clear()
        CornerNodes.Clear()
    End Sub
    Public Sub SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
    End Function
End Class

Public Class clsShapes
    Public NodeRepresentations As New Dictionary(Of Integer, structNodeCoord)
End Class
