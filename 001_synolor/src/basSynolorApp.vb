Public Module basSynolorApp

    Public synolorApp As clscaeApp
    Public max_kraft As Single = 999999

    ''' <summary>
    ''' Shows frmMain modally, so its Close (Hide) ends the program.
    ''' </summary>
    Sub Main()
        synolorApp = New clscaeApp
        Application.EnableVisualStyles()
        Dim frm As New frmMain
        frm.ShowDialog()
        frm.Dispose()
    End Sub

End Module
