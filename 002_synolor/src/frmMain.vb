''' <summary>
''' The design window. Its commands call the model and the dialogs.
''' </summary>
Public Class frmMain
    Public Property ReadSectionForces As Boolean

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AddHandler synolorApp.SaveEvent, AddressOf synolorApp_SaveEvent
        If ReadSectionForces AndAlso BrigadeFileFound() Then
            With synolorApp.Construction.ReadBrigadeFile
                .Read(synolorApp.Construction.Geometry)
                synolorApp.Construction.AddReinforcment()
                lblStatus.Text = .FileName & " : " & clsLines.Count() & " lines"
            End With
        End If
    End Sub

    Private Sub mnuOpen_Click(sender As Object, e As EventArgs) Handles mnuOpen.Click
        synolorApp.OpenInputfile()
    End Sub
    Private Sub mnuSave_Click(sender As Object, e As EventArgs) Handles mnuSave.Click
        synolorApp.SaveInputfile()
    End Sub
    Private Sub mnuSaveAs_Click(sender As Object, e As EventArgs) Handles mnuSaveAs.Click
        synolorApp.SaveAsInputfile()
    End Sub
    Private Sub mnuWriteBrigade_Click(sender As Object, e As EventArgs) Handles mnuWriteBrigade.Click
        If Not BrigadeFileFound() Then Exit Sub
        Dim path As String = synolorApp.GetFileNameForSave("Write BRIGADE file", "BRIGADE files (*.xml)|*.xml")
        If path <> Nothing Then synolorApp.Construction.ReadBrigadeFile.Write(path)
    End Sub
    ''' <summary>
    ''' Read and Write BRIGADE file both read the file given at the start; when it is not there a
    ''' message names it and nothing is read or written.
    ''' </summary>
    Private Shared Function BrigadeFileFound() As Boolean
        With synolorApp.Construction.ReadBrigadeFile
            If .FileExists() Then Return True
            MsgBox(.FileName & vbNewLine & "File not found", MsgBoxStyle.Critical, Application.ProductName)
        End With
        Return False
    End Function
    Private Sub mnuReadStirrups_Click(sender As Object, e As EventArgs) Handles mnuReadStirrups.Click
        Dim path As String = synolorApp.GetReadFileName("Stirrup ranges", "CSV files (*.csv)|*.csv")
        If path = Nothing Then Exit Sub
        ' The ranges belong to the current reinforcement; without one (no BRIGADE file read) one is
        ' made, as after a read.
        If synolorApp.Construction.CurrentReinforcment Is Nothing Then synolorApp.Construction.AddReinforcment()
        synolorApp.Construction.CurrentReinforcment.AsShear.Data.GetValuesFromCsvFile(path)
    End Sub
    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Next goes on to the calculation, Back and closing return to the window.
    ''' </summary>
    Private Sub mnuParameters_Click(sender As Object, e As EventArgs) Handles mnuParameters.Click
        Using dlg As New dlgParam
            dlg.ShowFatigue = synolorApp.Construction.Fatigue.PermBending.Valid()
            dlg.ShowDialog(Me)
            If dlg.Status = enumDialogStatus.eNext Then Calculate()
        End Using
    End Sub
    Private Sub mnuPrintSelection_Click(sender As Object, e As EventArgs) Handles mnuPrintSelection.Click
        Using dlg As New dlgUtskriftsVal
            dlg.ShowDialog(Me)
        End Using
    End Sub
    Private Sub mnuCalculate_Click(sender As Object, e As EventArgs) Handles mnuCalculate.Click
        Calculate()
    End Sub
    Private Sub Calculate()
        synolorApp.Construction.CheckModifierad(True)
    End Sub
    ''' <summary>
    ''' Writes the parts chosen in Print selection for the current reinforcement's lines and shows
    ''' them, after calculating what changed since the last calculation (the road-bridge factors of
    ''' the fatigue tables come from it); without a reinforcement there is nothing to report.
    ''' </summary>
    Private Sub mnuReport_Click(sender As Object, e As EventArgs) Handles mnuReport.Click
        synolorApp.Construction.CheckModifierad()
        synolorApp.Doc.Clear()
        With synolorApp.Construction
            If .CurrentReinforcment IsNot Nothing Then
                Dim lines As clsLines = .CurrentReinforcment.Lines
                If .Reportstd.IncludeULSBending Then Report(.ULSBending.Force, lines.All)
                If .Reportstd.IncludeSLSBending Then Report(.SLSCrackWidth.Force, lines.SLSBending)
                If .Reportstd.IncludeSLSCrackControl Then Report(.SLSCrackControl.Force, lines.SLSBending)
                If .Reportstd.IncludeFatigue Then
                    .Fatigue.Report(lines.Fatigue, .CurrentReinforcment.NoOfSections)
                    .Fatigue.Result(lines.Fatigue, .CurrentReinforcment.NoOfSections, .DimConcreteFatigue.Concrete.fcdfat, .Stirrup)
                End If
            End If
        End With
        txtReport.Text = synolorApp.Doc.Text
    End Sub
    ''' <summary>
    ''' A section-force table headed by the force's own description.
    ''' </summary>
    Private Shared Sub Report(force As clsSectionForce_bas, lines As List(Of Integer))
        force.Report(lines, force.Desc())
    End Sub

    Private Sub mnuAbout_Click(sender As Object, e As EventArgs) Handles mnuAbout.Click
        Dim text As String = Nothing
        Dim row As String = Nothing
        Dim heading As Boolean
        Dim r As Integer = 0
        While synolorApp.GetAboutText(r, row, heading)
            text &= If(heading, vbCrLf & row.ToUpper(), row) & vbCrLf
            r += 1
        End While
        MsgBox(text, MsgBoxStyle.Information, Application.ProductName)
    End Sub

    ''' <summary>
    ''' Save and Save as raise SaveEvent before they write: the values the user sets, the section
    ''' forces (while their SetAndGetIndataParam is on) and each reinforcement's stirrup ranges go
    ''' into InputParam, also when no BRIGADE file was read and no reinforcement exists.
    ''' </summary>
    Private Sub synolorApp_SaveEvent()
        With synolorApp.Construction
            .BetongMaterial.SetIndataParam()
            .Parametrar.SetIndataParam()
            .SLSCrackWidth.SetIndataParam()
            .SLSCrackControl.SetIndataParam()
            .Fatigue.SetIndataParam()
            .Classification.SetIndataParam()
            .Reportstd.SetIndataParam()
            .ULSBending.Force.SetIndataParam()
            For Each reinf As clsReinforcment In .ListOfReinforcement
                reinf.SetIndataParam()
            Next
            synolorApp.InputParam.SetIndataParamInteger(enumInPar.ecdb_Reinforcement_count, .ListOfReinforcement.Count)
        End With
    End Sub
End Class
