''' <summary>
''' Links a node number to a list of element numbers; the constructor sets only these two, so Node2
''' to Node4 stay at zero.
''' </summary>
Public Class clsNodeElement
    Public Node As Integer
    Public Element As List(Of Integer)
    Public Node2 As Integer
    Public Node3 As Integer
    Public Node4 As Integer

    Public Sub New(Node As Integer, Element As List(Of Integer))
        Me.Node = Node
        Me.Element = Element
    End Sub
End Class
