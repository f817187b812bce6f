''' <summary>
''' A settings form for a merge run: it shows and edits the project name and source path held by
''' synolorApp.Construction, lists the matching csv files, and starts the merge or template
''' creation. Each path change, whether typed or picked in a browse dialog, goes through
''' Construction.SetFilePath and then Update_ListFiles. Update_ListFiles first rewrites the fields
''' from clsImport and Construction (Skriv) and then fills the list from that folder using
''' clsImport.SearchString.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' A single ToolTip instance is kept for the form and gives hints for both browse buttons.
    ''' </summary>
    Private ToolTipText As ToolTip = New ToolTip()

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = Application.ProductName
        Me.MaximizeBox = False
        edtProjekt.Text = synolorApp.Construction.Project
        edtFilePath.Text = synolorApp.Construction.FilePath
        ToolTipText.SetToolTip(buttonBrowsePath, "Browse folderpath, find csv files path")
        ToolTipText.SetToolTip(buttonBrowseSectionFile, "Browse filepath, find csv files")
        ' The fields are refreshed from the shared state, so the path box shows
        ' clsImport.GetFilePath rather than the raw FilePath loaded above.
        Skriv()
    End Sub
    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKButton.Click
        ' Both boxes are copied back before Read, so the merge uses exactly what the form
        ' displays.
        synolorApp.Construction.Project = edtProjekt.Text
        synolorApp.Construction.FilePath = edtFilePath.Text
        synolorApp.Construction.Read()
        ' FilNamelog is read only after Read, so the message names the log of this run.
        MsgBox("Transfer is complete, see logfile " + synolorApp.Construction.FilNamelog, MsgBoxStyle.OkOnly, _
                  Application.ProductName + " : merge")
    End Sub
    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        synolorApp.Construction.Project = edtProjekt.Text
        synolorApp.Construction.FilePath = edtFilePath.Text
        ' The form is hidden rather than closed, so the same instance can be shown again with its
        ' fields intact.
        Me.Hide()
    End Sub

    Private Sub edtProjekt_TextChanged(sender As Object, e As EventArgs) Handles edtProjekt.TextChanged
        ' A typed project name is kept, so Skriv shows it back after the path changes.
        synolorApp.Construction.Project = edtProjekt.Text
    End Sub

    Private Sub edtFilePath_TextChanged(sender As Object, e As EventArgs) Handles edtFilePath.TextChanged
        ' Skriv, called from Update_ListFiles, writes the path back into this box. TextChanged
        ' fires only when the text actually changes, so this re-entry stops once GetFilePath
        ' returns the text already shown.
        synolorApp.Construction.SetFilePath(edtFilePath.Text)
        Update_ListFiles()
    End Sub

    Private Sub buttonBrowsePath_Click(sender As Object, e As EventArgs) Handles buttonBrowsePath.Click
        Dim fd As FolderBrowserDialog = New FolderBrowserDialog
        With fd
            ' The dialog opens at the path currently in use.
            .SelectedPath = clsImport.GetFilePath
        End With
        If (fd.ShowDialog() = DialogResult.OK) Then
            synolorApp.Construction.SetFilePath(fd.SelectedPath)
            Update_ListFiles()
        End If
    End Sub

    Private Sub buttonBrowseSectionFile_Click(sender As Object, e As EventArgs) Handles buttonBrowseSectionFile.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog
        With ofd
            ' Only .csv files are offered. The full file name goes to the same SetFilePath that
            ' also receives folder paths.
            .Filter = "Alla filer (*.csv)|*.csv"
            .FilterIndex = 1
            .RestoreDirectory = True
        End With
        If (ofd.ShowDialog() = DialogResult.OK) Then
            synolorApp.Construction.SetFilePath(ofd.FileName)
            Update_ListFiles()
        End If
    End Sub
    Public Sub Update_ListFiles()
        Skriv()
        ListFiles()
    End Sub
    Public Sub Skriv()
        lblToFile.Text = clsImport.DestFileName
        lblFiles2Merge.Text = "Files to merge (" & clsImport.SearchString() & ")"
        edtFilePath.Text = clsImport.GetFilePath
        edtProjekt.Text = synolorApp.Construction.Project
    End Sub
    Private Sub ListFiles()
        Try
            Dim searchstring As String = clsImport.SearchString
            Dim path As String = synolorApp.Construction.FilePath
            ' Only the top level of the folder is searched, with the pattern from clsImport. If
            ' the path is missing or invalid, this throws before the list is cleared, so the old
            ' entries stay.
            Dim myFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(path, FileIO.SearchOption.SearchTopLevelOnly, searchstring)
            lstFileList.Items.Clear()
            For Each Item As String In myFiles
                ' Only the file name is shown, not the full path.
                lstFileList.Items.Add(clsImport.GetFileName(Item))
            Next Item
        Catch ex As Exception
            Dim s As String = ex.Source & vbNewLine + ex.Message
            MsgBox(s, MsgBoxStyle.Critical, Application.ProductName + " : Read")
        End Try
    End Sub

    Private Sub btnTemplate_Click(sender As Object, e As EventArgs) Handles btnTemplate.Click
        synolorApp.Construction.MkTemplate()
        MsgBox("Template files created", MsgBoxStyle.OkOnly, Application.ProductName + " : Template")
    End Sub
End Class
