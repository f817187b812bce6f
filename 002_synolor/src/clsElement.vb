''' <summary>
''' Holds one element number and its four node numbers, all set together by the constructor.
''' </summary>
Public Class clsElement
Public Element As Integer
Public Node1 As Integer
Public Node2 As Integer
Public Node3 As Integer
Public Node4 As Integer

Public Sub New(Element As Integer, Node1 As Integer, Node2 As Integer, Node3 As Integer, Node4 As Integer)
    Me.Element = Element
    Me.Node1 = Node1
    Me.Node2 = Node2
    Me.Node3 = Node3
    Me.Node4 = Node4
End Sub
End Class
