Partial Public Class clscaeDocument
    Function PrintHeading(n As Integer) As Boolean
    End Function
    Sub MakeNewPage()
    End Sub
End Class
