''' <summary>
''' Shows the BRIGADE file to read. OK keeps it (or the one browsed to), Cancel clears it so that
''' nothing is read.
''' </summary>
Public Class dlgLasSnittkrafter
    Private Sub dlgLasSnittkrafter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        edtFileName.Text = synolorApp.Construction.ReadBrigadeFile.FileName
    End Sub
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim path As String = synolorApp.GetReadFileName("BRIGADE", "BRIGADE files (*.xml)|*.xml|All files (*.*)|*.*")
        If path <> Nothing Then edtFileName.Text = path
    End Sub
    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        synolorApp.Construction.ReadBrigadeFile.FileName = edtFileName.Text
        Close()
    End Sub
    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        synolorApp.Construction.ReadBrigadeFile.FileName = Nothing
        Close()
    End Sub
End Class
