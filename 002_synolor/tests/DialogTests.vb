''' <summary>
''' These tests drive the program's dialogs in code: the result-file dialog, parameters, print
''' selection and About. They click buttons and run validation instead of waiting for a user.
''' Accepted calls a control's protected OnValidating through reflection, so a test can check
''' whether a box's Validating handlers refuse its text. MessageCaption catches the message a step
''' shows and returns its caption. Each test starts from StartTests.Start, and afterwards checks the
''' values the dialog left in the construction, input parameters or reports.
''' </summary>
<Collection("synolor")>
Public Class DialogTests

    ''' <summary>
    ''' Runs ctrl's Validating handlers as leaving the box does; False when they refuse the text.
    ''' </summary>
    Private Shared Function Accepted(ctrl As Control) As Boolean
        ' A handler refuses the text by setting Cancel on this same object, which is read back
        ' below.
        Dim e As New ComponentModel.CancelEventArgs
        ' OnValidating is protected, so it is reached by reflection. It raises Validating just as
        ' leaving the box would.
        GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctrl, {e})
        Return Not e.Cancel
    End Function

    <Fact>
    Sub Brigade_dialog_keeps_the_file_on_OK_and_clears_it_on_Cancel()
        StartTests.Start()
        With synolorApp.Construction.ReadBrigadeFile
            ' The dialog fills edtFileName from this name when it is shown.
            .FileName = "bridge.xml"
            Using d As New dlgLasSnittkrafter
                d.Show()
                Assert.Equal("bridge.xml", d.edtFileName.Text)
                d.edtFileName.Text = "other.xml"
                ' OK stores the edited box text, not the name set before the dialog opened.
                d.OKButton.PerformClick()
            End Using
            Assert.Equal("other.xml", .FileName)
            Using d As New dlgLasSnittkrafter
                d.Show()
                ' Cancel clears the file name, so no read runs at start.
                d.btnCancel.PerformClick()
            End Using
            Assert.Null(.FileName)
        End With
        frm.ReadSectionForces = (synolorApp.Construction.ReadBrigadeFile.FileName <> Nothing)
        frm.Show()
        ' With no file read there are no lines.
        Assert.Equal(0, clsLines.Count())
        ' Writing a result file with no lines shows a message instead.
        Assert.Equal("synolor", MessageCaption(Sub() frm.mnuWriteBrigade.PerformClick()))
        frm.Dispose()

        StartTests.Start()
        synolorApp.Construction.ReadBrigadeFile.FileName = "/no/such/file.xml"
        frm.ReadSectionForces = True
        ' A missing file shows a message during Show, but the window still becomes visible.
        Assert.Equal("synolor", MessageCaption(Sub() frm.Show()))
        Assert.True(frm.Visible)
        frm.Dispose()
    End Sub

    <Fact>
    Sub Parameters_show_validate_and_keep_values()
        StartTests.Start()
        Dim fatigue = synolorApp.Construction.Fatigue
        Using dlg As New dlgParam
            dlg.ShowFatigue = True
            dlg.Show()
            Application.DoEvents()
            Assert.True(dlg.Frame2.Visible)
            ' 457 is the dialog height with the fatigue frame shown.
            Assert.Equal(457, dlg.Height)
            Assert.Equal(synolorApp.Construction.Parametrar.wkmaxOk.txtmm, dlg.edtwkmaxok.Text)
            ' The cycle box shows thousands: "1000" stands for SpanCykler 1,000,000.
            Assert.Equal("1000", dlg.edtSpanCykler.Text)

            dlg.edtSpanCykler.Text = "abc"
            ' Text that is not a number is refused with a message, and the box returns to its last
            ' valid text.
            Assert.Equal("synolor", MessageCaption(Sub() Assert.False(Accepted(dlg.edtSpanCykler))))
            Assert.Equal("1000", dlg.edtSpanCykler.Text)
            dlg.edtSpanCykler.Text = "999999"
            Assert.Equal("synolor", MessageCaption(Sub() Assert.False(Accepted(dlg.edtSpanCykler))))
            ' 999999 thousand is refused too, and the value stays at 1,000,000.
            Assert.Equal(1000000.0!, fatigue.SpanCykler.num)

            dlg.edtSpanCykler.Text = "2000"
            Assert.True(Accepted(dlg.edtSpanCykler))
            ' Crack width is typed in millimetres with a decimal comma; 0,3 is stored as 0.0003 m.
            dlg.edtwkmaxuk.Text = "0,3"
            Assert.True(Accepted(dlg.edtwkmaxuk))
            dlg.OKButton.PerformClick()
            Assert.Equal(enumDialogStatus.eNext, dlg.Status)
            Assert.False(dlg.Visible)
        End Using
        Assert.Equal(2000000.0!, fatigue.SpanCykler.num)
        Assert.Equal(0.0003!, synolorApp.Construction.Parametrar.wkmaxUk.num, 6)

        ' Parameters as the design window opens it; Back must end the modal dialog. A second tick
        ' finding it still open closes it, so a Back that hangs fails here.
        Using f = StartTests.Start()
            f.Show()
            Dim dlg As dlgParam = Nothing
            Dim ticks As Integer = 0, fatigueShown As Boolean
            ' The menu item below opens the dialog modally and blocks until it closes. This timer
            ' ticks inside that modal loop to act on the dialog.
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick,
                Sub()
                    For Each d In Application.OpenForms.OfType(Of dlgParam)().ToList()
                        ticks += 1
                        dlg = d
                        fatigueShown = d.Frame2.Visible
                        ' The first tick clicks Back. A later tick can only find the dialog still
                        ' open if Back failed to end it, and it then closes it so the test fails
                        ' instead of hanging.
                        If ticks = 1 Then d.btnBacka.PerformClick() Else d.Close()
                    Next
                End Sub
            t.Start()
            f.mnuParameters.PerformClick()
            t.Stop()
            ' Opened from the menu, the dialog hides its fatigue frame.
            Assert.False(fatigueShown)
            Assert.Equal(1, ticks)
            Assert.Equal(enumDialogStatus.ePrevious, dlg.Status)
            ' The main window is enabled again once the modal dialog has ended.
            Assert.True(f.Enabled)
        End Using
    End Sub

    <Fact>
    Sub Print_selection_parents_clear_their_children_and_OK_keeps_the_choices()
        StartTests.Start()
        Dim construction = synolorApp.Construction
        ' The requirement flag is set beforehand so the child box starts checked, and the test can
        ' see it cleared.
        construction.Graphics.ifULS_As_Requirement.Value = True
        Using dlg As New dlgUtskriftsVal
            dlg.Show()
            Application.DoEvents()
            Assert.True(dlg.chkULS_Bending_Requirement.Enabled)
            Assert.True(dlg.chkULS_Bending_Requirement.Checked)
            ' Clearing a parent box both disables and unchecks its children, and OK then stores
            ' them as off.
            dlg.chkULS_IncludeBending.Checked = False
            Assert.False(dlg.chkULS_Bending_Requirement.Enabled)
            Assert.False(dlg.chkULS_Bending_Requirement.Checked)
            dlg.chkSLS_Bending.Checked = False
            Assert.False(dlg.chkSLS_CrackControl.Enabled)
            dlg.chkULS_MEd.Checked = True
            dlg.edtAntalSnitt.Text = "3"
            dlg.OKButton.PerformClick()
        End Using
        With construction
            Assert.False(.Reportstd.IncludeULSBending)
            Assert.False(.Graphics.ifULS_As_Requirement.Value)
            Assert.False(.Reportstd.IncludeSLSCrackControl)
            ' The fatigue choice was never touched, so it keeps its default of included.
            Assert.True(.Reportstd.IncludeFatigue)
            Assert.True(.Graphics.ifULS_Force_MEd.Value)
            Assert.Equal(3.0!, .Reportstd.Antalsnitt.num)
        End With
    End Sub

    <Fact>
    Sub About_shows_the_about_rows()
        Using f = StartTests.Start()
            f.Show()
            Assert.Equal("synolor", MessageCaption(Sub() f.mnuAbout.PerformClick()))
        End Using
        Dim rows As New List(Of String)
        Dim row As String = Nothing
        ' GetAboutText returns False once the row index passes the last row.
        While synolorApp.GetAboutText(rows.Count, row, False)
            rows.Add(row)
        End While
        Assert.Equal(9, rows.Count)
    End Sub
End Class
