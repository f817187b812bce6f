''' <summary>
''' Reading a BRIGADE result file at start and writing it back.
''' </summary>
<Collection("synolor")>
Public Class BrigadeTests

    ''' <summary>
    ''' basSynolorApp.main with a file argument: the BRIGADE dialog answered with OK, then the window.
    ''' </summary>
    Private Shared Function Open(path As String) As frmMain
        ' StartTests.Start gives the main window that the test must dispose; it is not shown yet,
        ' so nothing has been read.
        Dim f = StartTests.Start()
        ' The dialog fills its file box from this name when shown, so setting it first is what
        ' makes OK keep this path.
        synolorApp.Construction.ReadBrigadeFile.FileName = path
        ' The dialog is shown modelessly and OK is clicked in code, so no user is needed. OK
        ' stores the box's text back into the same FileName.
        Using d As New dlgLasSnittkrafter
            d.Show()
            d.OKButton.PerformClick()
        End Using
        ' The window reads section forces only when this flag is set. It is set from whether the
        ' dialog left a file name behind, as the program's own start does.
        f.ReadSectionForces = (synolorApp.Construction.ReadBrigadeFile.FileName <> Nothing)
        ' Showing the window is what runs the read. A file that cannot be read shows a message
        ' here, yet the window still opens.
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' N, M, V and Vp of b + 0.25, 0.5, 0.75 and -0.25, in Mmax, Mmin, Vmax or Vmin.
    ''' </summary>
    Private Shared Function F(Of T As New)(b As Double) As T
        ' Boxing into Object makes the property accesses below late-bound. This is why one body
        ' can fill each of the four generated force types, which share member names but no common
        ' type.
        Dim o As Object = New T
        ' Each value is given its Specified flag too; without it the XML serializer leaves the
        ' element out. For b = 112 this gives N 112.25, M 112.5, V 112.75 and Vp 111.75.
        o.N = b + 0.25 : o.NSpecified = True
        o.M = b + 0.5 : o.MSpecified = True
        o.V = b + 0.75 : o.VSpecified = True
        o.Vp = b - 0.25 : o.VpSpecified = True
        Return DirectCast(o, T)
    End Function
    ''' <summary>
    ''' A force group: moments from b, shear forces from b + 50, min sides negative.
    ''' </summary>
    Private Shared Function G(Of T As New)(b As Double) As T()
        Dim o As Object = New T
        ' The min side is built from -b, so for b = 112 Mmin.M is -111.5 and Mmin.N is -111.75.
        ' The read asserts these as MEdmin and NEdmin.
        o.Mmax = F(Of Mmax)(b) : o.Mmin = F(Of Mmin)(-b)
        ' The shear groups are offset by 50. For b = 412, Vmin.V = -462 + 0.75 = -461.25, which
        ' the read gives back as PermShear VEdmin.
        o.Vmax = F(Of Vmax)(b + 50) : o.Vmin = F(Of Vmin)(-b - 50)
        ' The generated classes hold each force group as an array, so the single group is wrapped
        ' in a one-element array.
        Return {DirectCast(o, T)}
    End Function

    ''' <summary>
    ''' What cdbImport's Merge writes for two lines of three sections with fatigue and classification
    ''' files: Info, then one ResultNodeLine per line ("000", "001"), nodes "00" to "02".
    ''' </summary>
    Private Shared Function CdbInput() As Input
        ' Info comes first in Items, and the write test expects it back at index 0, ahead of the
        ' node lines.
        Dim items As New List(Of Object) From {New InputInfo With {
            .SoftwareProduct = "cdbImport", .SoftwareVersion = "1.0", .FileCreatedDate = "2026-12-15", .FileCreatedTime = "10:00:00",
            .ProjectData = New InputInfoProjectData With {.Id = "1", .Line1 = "1", .Name = "Bridge"},
            .ResultData = New InputInfoResultData With {.ClassAValue = "12", .ClassBValue = "18", .LineDirection = "L"}}}
        ' There are two lines of three sections. The written file must therefore hold Info plus
        ' two lines, three items in all.
        For l As Integer = 0 To 1
            Dim nodes As New List(Of Node)
            For s As Integer = 0 To 2
                Dim b As Double = 10 * l + s
                Dim sf As New NodeSectionForces With {
                    .Ultimate = G(Of NodeSectionForcesUltimate)(100 + b),
                    .ServiceCrackWidth = G(Of NodeSectionForcesServiceCrackWidth)(200 + b),
                    .ServiceCrackControl = G(Of NodeSectionForcesServiceCrackControl)(300 + b),
                    .FatiguePermanent = G(Of NodeSectionForcesFatiguePermanent)(400 + b),
                    .FatigueVariable = G(Of NodeSectionForcesFatigueVariable)(500 + b),
                    .FatigueCyclic = G(Of NodeSectionForcesFatigueCyclic)(600 + b),
                    .ClassA = G(Of NodeSectionForcesClassA)(700 + b),
                    .ClassB = G(Of NodeSectionForcesClassB)(800 + b)}
                ' The Ultimate Vmin is replaced by an empty one with no Specified flags set. Vmax
                ' is then the only ultimate shear with values, so the ULS shear read back at (1,
                ' 2) must be 162.25, 162.5, 162.75 and 161.75.
                sf.Ultimate(0).Vmin = New Vmin
                nodes.Add(New Node With {.NodeNumber = s.ToString("00"), .SectionForces = {sf},
                    .Geometry = New NodeGeometry With {.Lcoord = 5 * s, .LcoordSpecified = True, .TcoordSpecified = True,
                        .type = 7, .typeSpecified = True, .h = 1.25 + l, .hSpecified = True, .bw = 3, .bwSpecified = True,
                        .Support = If(s = 1, "No", "Yes")}})
            Next
            ' Each line's Id comes from the program's own line naming for index l. The read must
            ' turn these back into the descriptions "000" and "001".
            items.Add(New InputResultNodeLine With {.Id = clsLines.Desc4(l), .Node = nodes.ToArray})
        Next
        ' Items mixes Info and node lines in one Object array, in the order they were added.
        Return New Input With {.Items = items.ToArray}
    End Function
    Private Shared Function CdbFile() As String
        Dim path As String = IO.Path.Combine(NewFolder(), "Bridge_20261215_1000.xml")
        ' The input object is serialized to disk so the test reads a real file, as a start with a
        ' file argument does.
        clsBrigadeReaderHelper.WriteInputObject(path, CdbInput())
        Return path
    End Function

    ''' <summary>
    ''' The model as text: lines, path, section, project data, class values and every force group
    ''' that Write carries (the class A and B forces it does not write are left out).
    ''' </summary>
    Private Shared Function Model() As String
        Dim sb As New Text.StringBuilder
        With synolorApp.Construction
            ' The first row holds what the read sets once for the whole model: line descriptions,
            ' project fields, the two class values kept by Write, and the section type and
            ' dimensions.
            sb.AppendLine(String.Join(";", clsLines.desc) & "|" & synolorApp.Info.BerId & "|" & synolorApp.Info.Position & "|" &
                          synolorApp.Info.Projekt & "|" & .Classification.ARef.num & "|" & .Classification.BNew_bending.num & "|" &
                          .Tvarsnitt.Typ & "|" & .Tvarsnitt.h.num & "|" & .Tvarsnitt.bw.num)
            For l As Integer = 0 To clsLines.Count - 1
                For s As Integer = 0 To .Geometry.path.Count(l) - 1
                    Dim node As String = Nothing, a, b, c, h, bw, t As Single, sup As Boolean
                    ' "LOAD" fills the ByRef arguments from the stored section; the same call with
                    ' "SAVE" stores them.
                    .Geometry.path.DataAccess(l, s, node, a, b, c, h, bw, t, sup, "LOAD")
                    sb.AppendLine(String.Join(";", node, a, b, c, h, bw, t, sup))
                    ' Nine force sets are written as max then min rows. The class A and B forces
                    ' are left out because Write does not carry them, and a later read could not
                    ' match them.
                    For Each force In { .ULSBending.Force, .SLSCrackWidth.Force, .SLSCrackControl.Force, .Fatigue.PermBending, .Fatigue.PermShear,
                                        .Fatigue.VarBending, .Fatigue.VarShear, .Fatigue.CyclicBending, .Fatigue.CyclicShear}
                        Dim v = force.GetForce(l, s)
                        sb.AppendLine(String.Join(";", v.NEdmax, v.MEdmax, v.VEdmax, v.NEdmin, v.MEdmin, v.VEdmin))
                    Next
                    ' ULS shear keeps four values (N, M, V, Vp) rather than a max/min pair, so it
                    ' gets a row of its own.
                    Dim sh = .ULSShear.Force.GetForce(l, s)
                    sb.AppendLine(String.Join(";", sh.NEd, sh.MEd, sh.VEd, sh.VpEd))
                Next
            Next
        End With
        ' The text is compared before a write and after reading the written file back. Any value
        ' that the write and read change shows up as a differing line.
        Return sb.ToString
    End Function

    <Fact>
    Sub Start_with_a_BRIGADE_file_reads_it_into_the_model()
        Dim path = CdbFile()
        Using frm = Open(path)
            With synolorApp.Construction
                ' The node line Ids become the line descriptions in file order, and lines are
                ' numbered from 0.
                Assert.Equal({"000", "001"}, clsLines.desc)
                Assert.Equal({0, 1}, clsLines.Lines)
                Assert.Equal(3, .Geometry.path.Count(1))
                Dim node As String = Nothing, a, b, c, h, bw, t As Single, sup As Boolean
                ' DataAccess returns True only for an existing section. Index 2 is the third node
                ' of the second line.
                Assert.True(.Geometry.path.DataAccess(1, 2, node, a, b, c, h, bw, t, sup, "LOAD"))
                ' The tuple order is node, Lcoord, Tcoord, the two depths, bw, offset and support.
                ' Node "02" has Support "Yes", so sup is True.
                Assert.Equal(("02", 10.0F, 0.0F, 2.25F, 2.25F, 3.0F, -1.125F, True), (node, a, b, c, h, bw, t, sup))
                Assert.Equal((enumTvarSnittsTyper.eplatta, 1.25F, 3.0F), (.Tvarsnitt.Typ, .Tvarsnitt.h.num, .Tvarsnitt.bw.num))
                ' Line 1, section 2: b = 12. Stored in MN, given back in kN.
                Assert.Equal(0.1125, .ULSBending.Force.SectionForceList(New clsSectionForce_bas.structkeySectionForce With {.Line = 1, .Section = 2}).MEdmax, 5)
                ' The max values come from Mmax, b + 0.25 to b + 0.75. MEdmin comes from Mmin
                ' built on -112, giving -111.5.
                Assert.Equal((112.25F, 112.5F, 112.75F, -111.5F), (.ULSBending.Force.GetForce(1, 2).NEdmax, .ULSBending.Force.GetForce(1, 2).MEdmax,
                                                                   .ULSBending.Force.GetForce(1, 2).VEdmax, .ULSBending.Force.GetForce(1, 2).MEdmin))
                Dim sh = .ULSShear.Force.GetForce(1, 2)
                ' With the Ultimate Vmin emptied, the shear comes from Vmax, built on 112 + 50 =
                ' 162.
                Assert.Equal((162.25F, 162.5F, 162.75F, 161.75F), (sh.NEd, sh.MEd, sh.VEd, sh.VpEd))
                Assert.Equal(212.5F, .SLSCrackWidth.Force.GetForce(1, 2).MEdmax)
                Assert.Equal(-311.5F, .SLSCrackControl.Force.GetForce(1, 2).MEdmin)
                Assert.Equal(412.5F, .Fatigue.PermBending.GetForce(1, 2).MEdmax)
                ' The fatigue shear sets take their max and min rows from Vmax and Vmin: -412 - 50
                ' + 0.75 = -461.25.
                Assert.Equal(-461.25F, .Fatigue.PermShear.GetForce(1, 2).VEdmin)
                Assert.Equal(512.75F, .Fatigue.VarBending.GetForce(1, 2).VEdmax)
                Assert.Equal(562.75F, .Fatigue.VarShear.GetForce(1, 2).VEdmax)
                ' CyclicBending NEdmin is Mmin.N for b = 612: -612 + 0.25.
                Assert.Equal(-611.75F, .Fatigue.CyclicBending.GetForce(1, 2).NEdmin)
                Assert.Equal(650.75F, .Fatigue.CyclicShear.GetForce(0, 0).VEdmax)
                Assert.Equal(700.5F, .Classification.ClassA_Bending.GetForce(0, 0).MEdmax)
                ' The class B shear keeps its Vmin, but Vmax's V of 862.75 exceeds |Vmin.V| =
                ' 861.25. The read therefore takes Vmax, as the ultimate shear does when the
                ' larger V governs.
                Assert.Equal((862.25F, 862.75F, 861.75F), (.Classification.ClassB_Shear.GetForce(1, 2).NEd,
                                                           .Classification.ClassB_Shear.GetForce(1, 2).VEd, .Classification.ClassB_Shear.GetForce(1, 2).VpEd))
                ' ProjectData Id, Line1 and Name land in BerId, Position and Projekt respectively.
                Assert.Equal(("1", "1", "Bridge"), (synolorApp.Info.BerId, synolorApp.Info.Position, synolorApp.Info.Projekt))
                ' The class values 12 and 18 from ResultData come back ten times larger, and both
                ' the reference and the new values are set from them.
                Assert.Equal((120.0F, 180.0F, 120.0F, 180.0F), (.Classification.ARef.num, .Classification.BRef.num,
                                                              .Classification.ANew_bending.num, .Classification.BNew_bending.num))
                ' The read adds one reinforcement covering the three sections of both lines.
                Assert.Single(.ListOfReinforcement)
                Assert.Equal((0, 3), (.CurrentReinforcmentid, .CurrentReinforcment.NoOfSections))
                Assert.Equal({0, 1}, .CurrentReinforcment.Lines.All)

                ' The same reader reading another file takes the section from that file.
                Dim hand As String = IO.Path.Combine(NewFolder(), "hand.xml")
                ' The hand file is written with a single node; the second placeholder gets the
                ' empty string.
                IO.File.WriteAllText(hand, String.Format(HandFile, String.Format(HandNode, 2, 0.5), ""))
                .ReadBrigadeFile.FileName = hand
                ' Calling Read directly reruns the read without the window, against the same
                ' geometry object.
                .ReadBrigadeFile.Read(.Geometry)
                ' The section now carries the hand node's h 0.8 and bw 1 instead of the first
                ' file's values.
                Assert.Equal((0.8F, 1.0F), (.Tvarsnitt.h.num, .Tvarsnitt.bw.num))
            End With
            ' The status label still names the file opened at start and its two lines, since the
            ' direct Read above does not change it.
            Assert.Equal(path & " : 2 lines", frm.lblStatus.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The values of a node that Write rebuilds from the model.
    ''' </summary>
    Private Shared Function Values(n As Node) As String
        ' These are the geometry values Write must reproduce. Type and the flags are not compared.
        Dim r As New List(Of Object) From {n.NodeNumber, n.Geometry.Lcoord, n.Geometry.Tcoord, n.Geometry.h, n.Geometry.bw, n.Geometry.Support}
        With n.SectionForces(0)
            ' These are the six groups Write rebuilds from the model. The class groups are skipped
            ' because Write does not carry them.
            For Each grp As Object In {.Ultimate(0), .ServiceCrackWidth(0), .ServiceCrackControl(0), .FatiguePermanent(0), .FatigueVariable(0), .FatigueCyclic(0)}
                For Each m As Object In {grp.Mmax, grp.Mmin}
                    r.AddRange({m.N, m.M, m.V})
                Next
            Next
            ' For Ultimate, only Vmax's V and Vp are compared, since ULS shear keeps a single
            ' governing row.
            r.AddRange({ .Ultimate(0).Vmax.V, .Ultimate(0).Vmax.Vp})
            For Each grp As Object In {.FatiguePermanent(0), .FatigueVariable(0), .FatigueCyclic(0)}
                r.AddRange({grp.Vmax.N, grp.Vmax.M, grp.Vmax.V, grp.Vmin.N, grp.Vmin.M, grp.Vmin.V})
            Next
        End With
        ' Doubles are compared as text to three decimals. Values that passed through the model's
        ' Single storage and kN/MN scaling therefore still match the source.
        Return String.Join(";", r.Select(Function(x) If(TypeOf x Is Double, CDbl(x).ToString("0.###"), x)))
    End Function

    <Fact>
    Sub Write_BRIGADE_file_rebuilds_the_node_lines_and_copies_the_rest()
        ' A separate copy of the input is kept, so the comparison does not depend on the file the
        ' window reads.
        Dim source = CdbInput()
        Dim read As String
        Dim path As String = IO.Path.Combine(NewFolder(), "out.xml")
        Using frm = Open(CdbFile())
            ' The model is captured before the write, for the comparison after reading the written
            ' file back.
            read = Model()
            synolorApp.Construction.ReadBrigadeFile.Write(path)
        End Using
        Dim written = ReadInput(path)
        ' Info plus the two rebuilt node lines make three items.
        Assert.Equal(3, written.Items.Length)
        Dim info = Assert.IsType(Of InputInfo)(written.Items(0))
        Assert.Equal(("cdbImport", "Bridge", "18", "L"), (info.SoftwareProduct, info.ProjectData.Name, info.ResultData.ClassBValue, info.ResultData.LineDirection))
        For l As Integer = 1 To 2
            Dim was = DirectCast(source.Items(l), InputResultNodeLine), now = Assert.IsType(Of InputResultNodeLine)(written.Items(l))
            Assert.Equal(was.Id, now.Id)
            Assert.Equal(was.Node.Select(AddressOf Values), now.Node.Select(AddressOf Values))
        Next
        ' Opening the written file in a fresh start must give back the same model text.
        Using frm = Open(path)
            Assert.Equal(read, Model())
        End Using
    End Sub

    ''' <summary>
    ''' A file made by hand: shell nodes and elements (a beam element first), a transverse line of
    ''' two nodes whose Ultimate shear governs on the min side.
    ''' </summary>
    Private Const HandFile As String =
        "<?xml version=""1.0""?><Input><Nodes>" &
        "<Node><Label>1</Label><Xcoord>0</Xcoord><Ycoord>0</Ycoord><Zcoord>0</Zcoord></Node>" &
        "<Node><Label>2</Label><Xcoord>1</Xcoord><Ycoord>0</Ycoord><Zcoord>0</Zcoord></Node>" &
        "<Node><Label>3</Label><Xcoord>2</Xcoord><Ycoord>0</Ycoord><Zcoord>0</Zcoord></Node>" &
        "<Node><Label>4</Label><Xcoord>0</Xcoord><Ycoord>1</Ycoord><Zcoord>0</Zcoord></Node>" &
        "<Node><Label>5</Label><Xcoord>1</Xcoord><Ycoord>1</Ycoord><Zcoord>0</Zcoord></Node>" &
        "<Node><Label>6</Label><Xcoord>2</Xcoord><Ycoord>4</Ycoord><Zcoord>3</Zcoord></Node></Nodes><Elements>" &
        "<Element><Label>9</Label><Type>B31</Type><Node1>1</Node1><Node2>3</Node2></Element>" &
        "<Element><Label>1</Label><Type>SR4</Type><Node1>1</Node1><Node2>2</Node2><Node3>5</Node3><Node4>4</Node4></Element>" &
        "<Element><Label>2</Label><Type>SR4</Type><Node1>3</Node1><Node2>6</Node2><Node3>5</Node3><Node4>2</Node4></Element></Elements>" &
        "<Info><ProjectData><Id>B7</Id><Line1>Slab</Line1><Name>Hand</Name></ProjectData>" &
        "<ResultData><ClassAValue>3</ClassAValue><ClassBValue>4</ClassBValue><LineDirection>T</LineDirection></ResultData></Info>" &
        "<ResultNodeLine><Id>T1</Id>{0}{1}</ResultNodeLine></Input>"
    ''' <summary>
    ''' {0} is the node number and {1} the Tcoord. The Ultimate Vmin V of -90 exceeds Vmax's 60 in
    ''' size, so the min side governs the shear.
    ''' </summary>
    Private Const HandNode As String =
        "<Node><NodeNumber>{0}</NodeNumber><Geometry><Lcoord>2</Lcoord><Tcoord>{1}</Tcoord><h>0.8</h><bw>1</bw><Support>No</Support></Geometry>" &
        "<SectionForces><Ultimate><Mmax><N>1</N><M>50</M><V>10</V></Mmax><Mmin><N>2</N><M>-40</M><V>-8</V></Mmin>" &
        "<Vmax><N>3</N><M>20</M><V>60</V><Vp>5</Vp></Vmax><Vmin><N>4</N><M>-30</M><V>-90</V><Vp>-7</Vp></Vmin></Ultimate></SectionForces></Node>"

    <Fact>
    Sub LineDirection_T_orders_the_coordinates_outer_nodes_get_their_element_direction_and_shear_governs_by_largest_VEd()
        Dim path As String = IO.Path.Combine(NewFolder(), "hand.xml")
        ' There are two nodes on the transverse line: node 2 at Tcoord 0.5 and node 5 at 1.5, both
        ' at Lcoord 2.
        IO.File.WriteAllText(path, String.Format(HandFile, String.Format(HandNode, 2, 0.5), String.Format(HandNode, 5, 1.5)))
        Dim out As String = IO.Path.Combine(NewFolder(), "out.xml")
        Using frm = Open(path)
            With synolorApp.Construction
                Dim node As String = Nothing, a, b, c, h, bw, t As Single, sup As Boolean
                ' Section 1 is node 5. With LineDirection T the first coordinate is Tcoord (1.5)
                ' and the second is Lcoord (2.0).
                .Geometry.path.DataAccess(0, 1, node, a, b, c, h, bw, t, sup, "LOAD")
                Assert.Equal(("5", 1.5F, 2.0F, 0.8F, 1.0F, False), (node, a, b, h, bw, sup))
                Assert.Equal(6, .Geometry.Shapes.NodeRepresentations.Count)
                ' Node 5 belongs to both shell elements, so it is referenced twice.
                Assert.Equal(2, .Geometry.NodeCoupling("5").TimesReferencedInElement)
                ' The corners here are the nodes used by only one shell element, in element order
                ' and then node order: 1 and 4 from element 1, 3 and 6 from element 2. The beam
                ' element does not count.
                Assert.Equal({"1", "4", "3", "6"}, .Geometry.CornerNodes.Keys)
                Dim d1 = .Geometry.CornerNodes("4"), d2 = .Geometry.CornerNodes("3")
                ' Element 1 runs from node 1 (0,0,0) to node 2 (1,0,0), giving direction (1,0,0).
                Assert.Equal(("1", 1.0F, 0.0F, 0.0F), (d1.Element, d1.XDir, d1.YDir, d1.ZDir))
                ' Element 2 runs from node 3 (2,0,0) to node 6 (2,4,3). The vector (0,4,3) has
                ' length 5, so the unit direction is (0, 0.8, 0.6).
                Assert.Equal(("2", 0.0F, 0.8F, 0.6F), (d2.Element, d2.XDir, d2.YDir, d2.ZDir))
                Dim sh = .ULSShear.Force.GetForce(0, 0)
                ' Node 2's Vmin row is taken whole, because |-90| > 60.
                Assert.Equal((4.0F, -30.0F, -90.0F, -7.0F), (sh.NEd, sh.MEd, sh.VEd, sh.VpEd))
                ' ClassAValue 3 becomes 30, the same factor of ten as in the first test.
                Assert.Equal(30.0F, .Classification.ARef.num)
                .ReadBrigadeFile.Write(out)
            End With
        End Using
        Dim written = ReadInput(out)
        ' Nodes and Elements are copied through unchanged, all six nodes included.
        Assert.Equal(6, DirectCast(written.Items(0), InputNodes).Node.Length)
        Assert.Equal("B31", DirectCast(written.Items(1), InputElements).Element(0).Type)
        ' Index 3 is the node line, after Nodes, Elements and Info.
        Dim line = DirectCast(written.Items(3), InputResultNodeLine)
        Assert.Equal({(0.5, 2.0), (1.5, 2.0)}, line.Node.Select(Function(n) (n.Geometry.Tcoord, n.Geometry.Lcoord)))
        ' Write puts the governing shear into Vmax even though it came from the min side.
        With line.Node(0).SectionForces(0).Ultimate(0).Vmax
            Assert.Equal((4.0, -30.0, -90.0, -7.0), (.N, .M, .V, .Vp))
        End With
    End Sub
End Class
