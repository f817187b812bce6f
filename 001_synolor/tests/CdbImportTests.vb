Imports System.Linq

''' <summary>
''' Tests in one xUnit collection run one at a time; these all replace the shared synolorApp and
''' touch the shared clsImport.mProject, so running them side by side would mix their state.
''' </summary>
<Collection("cdbImport")>
Public Class CdbImportTests

    ''' <summary>
    ''' Each call puts a new clscaeApp into the module field synolorApp, so a second call within a
    ''' test acts as a restart of the program.
    ''' </summary>
    Private Shared Function Start() As clscaeApp
        synolorApp = New clscaeApp
        Return synolorApp
    End Function

    <Fact>
    Sub Start_shows_product_name_and_last_project_and_folder()
        Dim dir As String = NewFolder()
        Dim app = Start()
        app.Construction.Project = "Bridge"
        app.Construction.FilePath = dir
        ' Changed after the values to keep: the form shown after the restart must still give
        ' "Bridge" and dir, not "Other" or the second folder.
        clsImport.mProject = "Other"
        app.Construction.SetFilePath(NewFolder())

        Start()
        Using f As New frmMain
            f.Show()
            Assert.Equal("cdbImport", f.Text)
            Assert.Equal("Bridge", f.edtProjekt.Text)
            Assert.Equal(dir, f.edtFilePath.Text)
        End Using
    End Sub

    <Fact>
    Sub Browse_folder_lists_the_project_files()
        Dim dir As String = NewFolder()
        ' WriteBridge writes five Bridge_ files; the Other_ file must be left out, so the list
        ' holds five names, all with "Bridge_".
        WriteBridge(dir)
        IO.File.WriteAllText(IO.Path.Combine(dir, "Other_Geometry.csv"), "")
        Dim app = Start()
        app.Construction.Project = "Bridge"
        Using f As New frmMain
            f.Show()
            app.Construction.SetFilePath(dir)
            f.Update_ListFiles()
            Assert.Equal(dir, f.edtFilePath.Text)
            Assert.Equal(5, f.lstFileList.Items.Count)
            Assert.All(f.lstFileList.Items.Cast(Of String), Sub(s) Assert.Contains("Bridge_", s))
        End Using
    End Sub

    <Fact>
    Sub Browse_section_file_takes_folder_and_project_from_the_name()
        Dim dir As String = NewFolder()
        Dim app = Start()
        ' Given a file, SetFilePath takes its folder and the part of the name before the
        ' underscore: "Bridge_Geometry.csv" gives dir and "Bridge".
        app.Construction.SetFilePath(IO.Path.Combine(dir, "Bridge_Geometry.csv"))
        Assert.Equal(dir, app.Construction.FilePath)
        Assert.Equal("Bridge", app.Construction.Project)

        ' A name without an underscore shows a message box, which MessageCaption closes and whose
        ' caption it returns.
        Dim caption = MessageCaption(Sub() app.Construction.SetFilePath(IO.Path.Combine(dir, "Bridge.csv")))
        Assert.Equal("cdbImport : SetFilePath", caption)
    End Sub

    <Fact>
    Sub Typed_folder_lists_files_and_a_missing_one_keeps_the_list()
        Dim dir As String = NewFolder()
        WriteBridge(dir)
        Dim app = Start()
        app.Construction.Project = "Bridge"
        Using f As New frmMain
            f.Show()
            f.edtFilePath.Text = dir
            Assert.Equal(5, f.lstFileList.Items.Count)

            ' A folder that does not exist shows a message captioned for Read and leaves the five
            ' names listed.
            Dim caption = MessageCaption(Sub() f.edtFilePath.Text = dir & "_missing")
            Assert.Equal("cdbImport : Read", caption)
            Assert.Equal(5, f.lstFileList.Items.Count)

            ' A project name typed before the path is edited stays.
            f.edtProjekt.Text = "Typed"
            f.edtFilePath.Text = dir
            Assert.Equal("Typed", f.edtProjekt.Text)
        End Using
    End Sub

    <Fact>
    Sub Template_writes_fifteen_files_that_merge_back()
        Dim dir As String = NewFolder()
        Dim app = Start()
        app.Construction.SetFilePath(dir)
        app.Construction.MkTemplate()
        ' MkTemplate is expected to write fifteen Template_ csv files into the folder.
        Assert.Equal(15, IO.Directory.GetFiles(dir, "Template_*.csv").Length)

        app.Construction.Project = "Template"
        app.Construction.Read()
        Dim log As String = IO.File.ReadAllText(app.Construction.FilNamelog)
        ' The log must name each of the fifteen files, one per line ending in .csv.
        Assert.Equal(15, log.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Count(Function(s) s.Trim().EndsWith(".csv")))
        Dim node As Node = ReadInput(IO.Directory.GetFiles(dir, "Template_*.xml").Single()).Items.OfType(Of InputResultNodeLine).First().Node(1)
        Assert.Equal(1.2, node.Geometry.h, 3)
        Assert.Equal(60.0, node.SectionForces(0).FatigueCyclic(0).Vmax.V, 3)
        Assert.Equal(-10.0, node.SectionForces(0).ClassB(0).Mmin.N, 3)
        Assert.Equal(70.0, node.SectionForces(0).Ultimate(0).Vmax.V, 3)
    End Sub

    <Fact>
    Sub Merge_writes_log_and_xml_input_file()
        Dim dir As String = NewFolder()
        WriteBridge(dir)
        Dim app = Start()
        app.Construction.SetFilePath(IO.Path.Combine(dir, "Bridge_Geometry.csv"))
        app.Construction.Read()

        Dim log As String = IO.File.ReadAllText(IO.Path.Combine(dir, "Bridge_log.txt"))
        For Each name As String In {"Geometry", "ULSBending", "ULSShear", "SLSCrackWidth", "SLSCrackControl"}
            Assert.Contains("Bridge_" & name & ".csv", log)
        Next
        Dim file As String = IO.Directory.GetFiles(dir, "Bridge_*.xml").Single()
        ' The xml name is the project, eight digits, an underscore and four digits.
        Assert.Matches("Bridge_\d{8}_\d{4}\.xml$", file)

        Dim input As Input = ReadInput(file)
        Assert.IsType(Of InputInfo)(input.Items(0))
        Dim lines = input.Items.OfType(Of InputResultNodeLine).ToList()
        Assert.Equal({"000", "001"}, lines.Select(Function(l) l.Id))
        Dim node As Node = lines(1).Node(1)
        Assert.Equal(3, lines(1).Node.Length)
        Assert.Equal(4.5, node.Geometry.Lcoord, 3)
        Assert.Equal(0.8, node.Geometry.h, 3)
        Assert.Equal(2.0, node.Geometry.bw, 3)
        Assert.Equal("No", node.Geometry.Support)
        With node.SectionForces(0)
            Assert.Equal(340.0, .Ultimate(0).Mmax.M, 3)
            Assert.Equal(-14.5, .Ultimate(0).Mmin.N, 3)
            ' Its shear row has VEd_min -304 and VEd_max 204; the min side has the larger absolute
            ' value, so Vmax carries -304 with Vp -4 and N -1.
            Assert.Equal(-304.0, .Ultimate(0).Vmax.V, 3)
            Assert.Equal(-4.0, .Ultimate(0).Vmax.Vp, 3)
            Assert.Equal(-1.0, .Ultimate(0).Vmax.N, 3)
            Assert.Equal(64.0, .ServiceCrackWidth(0).Mmax.V, 3)
            Assert.Equal(-240.0, .ServiceCrackControl(0).Mmin.M, 3)
            ' No fatigue or class files were written, so these lists stay Nothing.
            Assert.Null(.FatiguePermanent)
            Assert.Null(.ClassA)
        End With
    End Sub

    <Fact>
    Sub Close_keeps_project_and_folder_and_hides_the_window()
        Dim dir As String = NewFolder()
        Start()
        Using f As New frmMain
            f.Show()
            f.edtFilePath.Text = dir
            f.edtProjekt.Text = "Kept"
            f.CloseButton.PerformClick()
            Assert.False(f.Visible)
        End Using
        ' Changing the shared project before restarting must not change what the new app reports:
        ' "Kept" and dir, set through the form before Close.
        clsImport.mProject = "Other"
        Assert.Equal("Kept", Start().Construction.Project)
        Assert.Equal(dir, synolorApp.Construction.FilePath)
    End Sub
End Class
