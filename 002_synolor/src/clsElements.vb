''' <summary>
''' A single shared list of elements, common to all code that uses this class.
''' </summary>
Public Class clsElements
	Public Shared List As New List(Of clsElement)
End Class
