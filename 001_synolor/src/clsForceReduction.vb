''' <summary>
''' A shared dictionary that stays Nothing until some code assigns it.
''' </summary>
Public Class clsForceReduction
    Public Shared IndexMEdRed As Dictionary(Of Object, Object)

End Class
