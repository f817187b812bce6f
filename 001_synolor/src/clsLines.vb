''' <summary>
''' Keeps a shared list of distinct line numbers in the order they were added, plus a padded label
''' for each.
''' </summary>
Public Class clsLines
    Public Shared Lines As List(Of Integer) = New List(Of Integer)
    Public Shared Function Count() As Integer
        Return Lines.Count
    End Function
    Public Shared Sub [add](ByVal line As Integer)
        If Lines.Contains(line) = False Then
            Lines.Add(line)
        End If
    End Sub
    Public Shared Function Desc4(ByVal line As Integer) As String
        ' E.g. 7 gives "007"; 1234 stays "1234".
        Return line.ToString("000")
    End Function

End Class
