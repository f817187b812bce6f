' Loads a structural result file into the shared synolorApp.Construction model and a clsGeometry,
' and can later save the model back into a copy of that file. Read walks the file's items in order
' and offers each one to four Extract methods, each of which acts only on its own item type. Item
' order matters: LineDirectionTrans, set from the InputInfo item, decides how later node lines map
' coordinates, and element direction data is given the node coordinates gathered before it. Write
' rereads FileName, keeps every item that is not a result node line, and rebuilds one result node
' line per line in clsLines, using InitializeNode to allocate each node and the Set methods to
' copy in values. Write therefore depends on a prior Read, since line ids come from clsLines.desc
' and the forces come from synolorApp.Construction.
Imports System.IO
Imports System.Text

''' <summary>
''' Reads a result file into synolorApp.Construction and a clsGeometry, and writes the model back by
''' rewriting the node lines of that file. Reading changes shared state in synolorApp and clsLines.desc
''' as well as this instance.
''' </summary>
Public Class clsBrigadeReader

    ''' <summary>
    ''' Collects elapsed-time text from Read and ExtractResultNodeLineData, one line per extraction
    ''' step and one per result node line.
    ''' </summary>
    Dim debugInfo As New StringBuilder
    ''' <summary>
    ''' Started at the beginning of Read, so each logged time is the number of milliseconds since
    ''' that start, including the per-line times logged inside ExtractResultNodeLineData.
    ''' </summary>
    Dim timer As New Stopwatch
    ''' <summary>
    ''' True when the file's ResultData.LineDirection is exactly "T". It is set from the InputInfo
    ''' item in both Read and Write, and it decides whether Tcoord or Lcoord is the first coordinate
    ''' stored in the path. SetGeometry applies the reverse mapping when writing.
    ''' </summary>
    Public Property LineDirectionTrans As Boolean
    ''' <summary>
    ''' Source file for both Read and Write; Write reads it again and saves to a separate path, so
    ''' Write leaves this file unchanged unless both paths are the same.
    ''' </summary>
    Public Property FileName As String
    ''' <summary>
    ''' Count of result node lines read; reset to 0 at the start of Read, advanced after each line
    ''' and returned by Read.
    ''' </summary>
    Public Property NoOfLines As Integer
    ''' <summary>
    ''' Section count of the most recently read result node line, so after Read it describes the
    ''' last line only, not all lines.
    ''' </summary>
    Public Property NoOfSections As Integer
    ''' <summary>
    ''' Cleared after the first node of a read sets the section data, so that data comes from one
    ''' node only.
    ''' </summary>
    Dim bSetTvarsnitt As Boolean = True

    ''' <summary>
    ''' Reports whether FileName names an existing file; Read and Write do not test this themselves.
    ''' </summary>
    Public Function FileExists() As Boolean
        Return File.Exists(FileName)
    End Function
    ''' <summary>
    ''' Rebuilds the model from scratch. Construction, the geometry and clsLines.desc are cleared,
    ''' bSetTvarsnitt is re-armed and NoOfLines is reset before any item is read, so a second Read
    ''' does not mix with the first. Returns the number of result node lines found, which is 0 if
    ''' the file has none.
    ''' </summary>
    Public Function Read(Geometry As clsGeometry) As Integer
        timer.Start()
        ' If this call throws, the current model is still unchanged, because clearing happens only
        ' after the file has been deserialized.
        Dim data = clsBrigadeReaderHelper.GetInputObject(FileName)
        debugInfo.AppendFormat("After XML READ: {0} {1}", timer.ElapsedMilliseconds.ToString, Environment.NewLine)
        ' i is the running line index, shared by reference with ExtractResultNodeLineData, which
        ' advances it by one per result node line; Ilast receives each line's section count as the
        ' line is read.
        Dim i As Integer = 0
        Dim Ilast As Integer
        synolorApp.Construction.Clear()

        'Make sure all geometry data is cleared 
        Geometry.Clear()
        ' clsLines.desc is shared state, so clearing it here also removes the line ids seen by any
        ' other code that uses them.
        clsLines.desc.Clear()
        bSetTvarsnitt = True
        NoOfLines = 0
        ' Each item is passed to all four Extract methods, but each returns at once unless the
        ' item's exact runtime type is the one it handles. Every item is therefore processed by at
        ' most one of them, in file order.
        For Each InputElement In data.Items
            ExtractInputInfo(InputElement)
            debugInfo.AppendFormat("Elapsed time ExtractInputInfo:{0}{1}", timer.ElapsedMilliseconds, Environment.NewLine)
            ExtractInputNodes(Geometry, InputElement)
            debugInfo.AppendFormat("Elapsed time ExtractInputNodes:{0}{1}", timer.ElapsedMilliseconds, Environment.NewLine)
            ExtractResultNodeLineData(InputElement, i, Ilast)
            debugInfo.AppendFormat("Elapsed time ExtractResultNodeLineData:{0}{1}", timer.ElapsedMilliseconds, Environment.NewLine)
            ' Direction data for elements is computed from NodeRepresentations as filled so far,
            ' so only InputNodes items earlier in the file contribute coordinates.
            ExtractElementData(InputElement, Geometry)
            debugInfo.AppendFormat("Elapsed time ExtractElementData:{0}{1}", timer.ElapsedMilliseconds, Environment.NewLine)
        Next
        timer.Stop()
        debugInfo.AppendFormat("Elapsed time total:{0}{1}", timer.ElapsedMilliseconds, Environment.NewLine)
        timer.Reset()
        timer.Start()
        timer.Stop()
        debugInfo.AppendFormat("Time to save file: {0}{1}", timer.ElapsedMilliseconds, Environment.NewLine)
        Return NoOfLines

    End Function

    ''' <summary>
    ''' Saves the model to path. It rereads FileName, keeps each item except InputResultNodeLine
    ''' items, and appends freshly built node lines, one per line in clsLines. The rebuilt lines
    ''' therefore follow all other items in the output, wherever they stood in the original file.
    ''' </summary>
    Public Sub Write(path As String)
        Dim data = clsBrigadeReaderHelper.GetInputObject(FileName)
        Dim outputInput = New Input
        Dim InputItems = New List(Of Object)
        For Each item In data.Items
            If item.GetType() Is GetType(InputInfo) Then
                ' The direction is taken from the file rather than from the current property
                ' value, so Tcoord and Lcoord are mapped back the same way the file was read.
                SetLineDirectionTrans(item)
            End If
            If item.GetType() IsNot GetType(InputResultNodeLine) Then
                InputItems.Add(item)
            End If
        Next
        ' Line and section numbers here are the zero-based indices that ExtractResultNodeLineData
        ' used when it added sections to the path and the force collections.
        For lineNo As Integer = 0 To clsLines.Count - 1
            Dim nodes As New List(Of Node)
            For sectionNo As Integer = 0 To synolorApp.Construction.Geometry.path.Count(lineNo) - 1
                Dim nodeNo = synolorApp.Construction.Geometry.path.GetNode(lineNo, sectionNo)
                ' NodeNumber is written from the node id held in the path, which Read took from
                ' the file's NodeNumber.
                Dim node = InitializeNode(nodeNo.ToString)
                SetGeometry(node.Geometry, lineNo, sectionNo)
                ' Each Set call fetches this line and section from one collection in
                ' synolorApp.Construction and fills the matching pre-created object in the node.
                SetUltimateM(node.SectionForces(0).Ultimate(0), lineNo, sectionNo)

                'The gui also need ultimate shear forces. It can be set togher with the moments
                SetUltimateV(node.SectionForces(0).Ultimate(0), lineNo, sectionNo)

                SetSLSCrackWidth(node.SectionForces(0).ServiceCrackWidth(0), lineNo, sectionNo)
                SetSLSCrackControl(node.SectionForces(0).ServiceCrackControl(0), lineNo, sectionNo)
                SetFatiguePermanent(node.SectionForces(0).FatiguePermanent(0), lineNo, sectionNo)
                SetFatigueVariable(node.SectionForces(0).FatigueVariable(0), lineNo, sectionNo)
                SetFatigueCyclicBending(node.SectionForces(0).FatigueCyclic(0), lineNo, sectionNo)
                nodes.Add(node)
            Next
            ' The id is taken by position from clsLines.desc, which Read filled in line order, so
            ' line lineNo gets back the id it was read with.
            InputItems.Add(CreateResultNodeLine(clsLines.desc.ElementAt(lineNo), nodes.ToArray))
        Next
        outputInput.Items = InputItems.ToArray
        clsBrigadeReaderHelper.WriteInputObject(path, outputInput)
    End Sub

    ''' <summary>
    ''' Wraps the nodes of one line together with its id; the array is stored as given.
    ''' </summary>
    Private Function CreateResultNodeLine(id As String, nodeList() As Node) As InputResultNodeLine
        Dim resultNodeLine As New InputResultNodeLine
        resultNodeLine.Id = id
        resultNodeLine.Node = nodeList

        Return resultNodeLine

    End Function

    ''' <summary>
    ''' Builds an empty node with exactly one entry in every section-force category, each with fresh
    ''' Mmax, Mmin, Vmax and Vmin objects, so the Set methods can assign fields without null checks.
    ''' ClassA and ClassB are created here too, but Write sets none of their values.
    ''' </summary>
    Private Function InitializeNode(id As String) As Node
        Dim node As New Node
        node.NodeNumber = id
        Dim sectionForces(0) As NodeSectionForces
        node.SectionForces = sectionForces
        node.SectionForces(0) = New NodeSectionForces
        node.Geometry = New NodeGeometry

        'Ultimate
        Dim u(0) As NodeSectionForcesUltimate
        node.SectionForces(0).Ultimate = u
        node.SectionForces(0).Ultimate(0) = New NodeSectionForcesUltimate
        node.SectionForces(0).Ultimate(0).Mmax = New Mmax
        node.SectionForces(0).Ultimate(0).Mmin = New Mmin
        node.SectionForces(0).Ultimate(0).Vmax = New Vmax
        node.SectionForces(0).Ultimate(0).Vmin = New Vmin
        'ServiceCrackWidth
        Dim Scw(0) As NodeSectionForcesServiceCrackWidth
        node.SectionForces(0).ServiceCrackWidth = Scw
        node.SectionForces(0).ServiceCrackWidth(0) = New NodeSectionForcesServiceCrackWidth
        node.SectionForces(0).ServiceCrackWidth(0).Mmax = New Mmax
        node.SectionForces(0).ServiceCrackWidth(0).Mmin = New Mmin
        node.SectionForces(0).ServiceCrackWidth(0).Vmax = New Vmax
        node.SectionForces(0).ServiceCrackWidth(0).Vmin = New Vmin
        'ServiceCrackControl
        Dim scc(0) As NodeSectionForcesServiceCrackControl
        node.SectionForces(0).ServiceCrackControl = scc
        node.SectionForces(0).ServiceCrackControl(0) = New NodeSectionForcesServiceCrackControl
        node.SectionForces(0).ServiceCrackControl(0).Mmax = New Mmax
        node.SectionForces(0).ServiceCrackControl(0).Mmin = New Mmin
        node.SectionForces(0).ServiceCrackControl(0).Vmax = New Vmax
        node.SectionForces(0).ServiceCrackControl(0).Vmin = New Vmin
        'FatiguePermanent
        Dim fp(0) As NodeSectionForcesFatiguePermanent
        node.SectionForces(0).FatiguePermanent = fp
        node.SectionForces(0).FatiguePermanent(0) = New NodeSectionForcesFatiguePermanent
        node.SectionForces(0).FatiguePermanent(0).Mmax = New Mmax
        node.SectionForces(0).FatiguePermanent(0).Mmin = New Mmin
        node.SectionForces(0).FatiguePermanent(0).Vmax = New Vmax
        node.SectionForces(0).FatiguePermanent(0).Vmin = New Vmin
        'FatigueVariable
        Dim Fv(0) As NodeSectionForcesFatigueVariable
        node.SectionForces(0).FatigueVariable = Fv
        node.SectionForces(0).FatigueVariable(0) = New NodeSectionForcesFatigueVariable
        node.SectionForces(0).FatigueVariable(0).Mmax = New Mmax
        node.SectionForces(0).FatigueVariable(0).Mmin = New Mmin
        node.SectionForces(0).FatigueVariable(0).Vmax = New Vmax
        node.SectionForces(0).FatigueVariable(0).Vmin = New Vmin
        'FatigueCyclic
        Dim fc(0) As NodeSectionForcesFatigueCyclic
        node.SectionForces(0).FatigueCyclic = fc
        node.SectionForces(0).FatigueCyclic(0) = New NodeSectionForcesFatigueCyclic
        node.SectionForces(0).FatigueCyclic(0).Mmax = New Mmax
        node.SectionForces(0).FatigueCyclic(0).Mmin = New Mmin
        node.SectionForces(0).FatigueCyclic(0).Vmax = New Vmax
        node.SectionForces(0).FatigueCyclic(0).Vmin = New Vmin
        'ClassA
        Dim ca(0) As NodeSectionForcesClassA
        node.SectionForces(0).ClassA = ca
        node.SectionForces(0).ClassA(0) = New NodeSectionForcesClassA
        node.SectionForces(0).ClassA(0).Mmax = New Mmax
        node.SectionForces(0).ClassA(0).Mmin = New Mmin
        node.SectionForces(0).ClassA(0).Vmax = New Vmax
        node.SectionForces(0).ClassA(0).Vmin = New Vmin
        'ClassB
        Dim cb(0) As NodeSectionForcesClassB
        node.SectionForces(0).ClassB = cb
        node.SectionForces(0).ClassB(0) = New NodeSectionForcesClassB
        node.SectionForces(0).ClassB(0).Mmax = New Mmax
        node.SectionForces(0).ClassB(0).Mmin = New Mmin
        node.SectionForces(0).ClassB(0).Vmax = New Vmax
        node.SectionForces(0).ClassB(0).Vmin = New Vmin

        Return node
    End Function

    ''' <summary>
    ''' Uses the same test as ExtractInputInfo: only the exact string "T" counts, and any other
    ''' value, including lowercase "t", gives False.
    ''' </summary>
    Private Sub SetLineDirectionTrans(info As InputInfo)
        With info.ResultData
            LineDirectionTrans = (.LineDirection = "T")
        End With
    End Sub

    ''' <summary>
    ''' Copies one section's path data into the node geometry, flagging every written value as
    ''' specified so that the XML output includes it.
    ''' </summary>
    Private Sub SetGeometry(ByRef nodeGeometry As NodeGeometry, lineNo As Integer, sectionNo As Integer)
        Dim UID As String = ""
        Dim scrd As Single
        Dim scrd2 As Single
        Dim hok As Single
        Dim h As Single
        Dim bw As Single
        Dim Nexc As Single
        Dim Support As Boolean
        ' The Tcoord and Lcoord choice below mirrors the argument order used by path.Add in
        ' ExtractResultNodeLineData. With LineDirectionTrans, Tcoord went in first and is taken
        ' from scrd; otherwise Lcoord went in first.
        synolorApp.Construction.Geometry.path.DataAccess(lineNo, sectionNo,
                                                        UID, scrd, scrd2, hok, h, bw, Nexc, Support, "LOAD")
        With nodeGeometry
            ' Support is always written as "Yes" or "No", although Read also accepts "Y" and "J"
            ' as a support.
            .Support = If(Support, "Yes", "No")
            .bw = bw
            .bwSpecified = True
            ' h is the value Read stored, which is already 1 where the file had no h or an h of
            ' 0.15 or less; a file h of 0.10 is therefore written back as 1.
            .h = h
            .hSpecified = True
            ' The type is always written as 7, whatever section type the model holds, and
            ' SetTvarsnittTyp maps 7 to eplatta on the next read.
            .type = 7
            .typeSpecified = True
            'Not used. For backward compatibility only.
            .Tcoord = If(LineDirectionTrans, scrd, scrd2)
            .TcoordSpecified = True
            'Not used. For backward compatibility only.
            .Lcoord = If(Not LineDirectionTrans, scrd, scrd2)
            .LcoordSpecified = True
        End With

    End Sub

    ''' <summary>
    ''' Copies ultimate bending forces into Mmax and Mmin; each takes N, M and V from the matching
    ''' max or min fields of the struct returned for this line and section.
    ''' </summary>
    Private Sub SetUltimateM(ByRef sectionForcesUltimate As NodeSectionForcesUltimate, lineNo As Integer, sectionNo As Integer)
        Dim tmp As New clsSectionForce_bas.structSectionForce_NMV
        tmp = synolorApp.Construction.ULSBending.Force.GetForce(lineNo, sectionNo)
        With sectionForcesUltimate
            .Mmax.M = tmp.MEdmax
            .Mmax.MSpecified = True
            .Mmax.N = tmp.NEdmax
            .Mmax.NSpecified = True
            .Mmax.V = tmp.VEdmax
            .Mmax.VSpecified = True

            .Mmin.N = tmp.NEdmin
            .Mmin.NSpecified = True
            .Mmin.M = tmp.MEdmin
            .Mmin.MSpecified = True
            .Mmin.V = tmp.VEdmin
            .Mmin.VSpecified = True

        End With

    End Sub

    ''' <summary>
    ''' Only Vmax is filled, with N, M, V and Vp from this section's single shear struct; Vmin keeps
    ''' the empty object from InitializeNode.
    ''' </summary>
    Private Sub SetUltimateV(ByRef sectionForcesUltimate As NodeSectionForcesUltimate, lineNo As Integer, sectionNo As Integer)
        Dim tmp As New clsSectionShearForce_bas.structSectionShearForce
        tmp = synolorApp.Construction.ULSShear.Force.GetForce(lineNo, sectionNo)
        With sectionForcesUltimate
            .Vmax.N = tmp.NEd
            .Vmax.NSpecified = True
            .Vmax.M = tmp.MEd
            .Vmax.MSpecified = True
            .Vmax.V = tmp.VEd
            .Vmax.VSpecified = True
            .Vmax.Vp = tmp.VpEd
            .Vmax.VpSpecified = True
        End With

    End Sub

    ''' <summary>
    ''' Same max and min mapping as SetUltimateM, taken from the crack width collection.
    ''' </summary>
    Private Sub SetSLSCrackWidth(ByRef sectionForcesServiceCrackWidth As NodeSectionForcesServiceCrackWidth, lineNo As Integer, sectionNo As Integer)
        Dim tmp As New clsSectionForce_bas.structSectionForce_NMV
        tmp = synolorApp.Construction.SLSCrackWidth.Force.GetForce(lineNo, sectionNo)
        With sectionForcesServiceCrackWidth
            .Mmax.M = tmp.MEdmax
            .Mmax.MSpecified = True
            .Mmax.N = tmp.NEdmax
            .Mmax.NSpecified = True
            .Mmax.V = tmp.VEdmax
            .Mmax.VSpecified = True

            .Mmin.N = tmp.NEdmin
            .Mmin.NSpecified = True
            .Mmin.M = tmp.MEdmin
            .Mmin.MSpecified = True
            .Mmin.V = tmp.VEdmin
            .Mmin.VSpecified = True

        End With

    End Sub


    ''' <summary>
    ''' Same max and min mapping as SetUltimateM, taken from the crack control collection.
    ''' </summary>
    Private Sub SetSLSCrackControl(ByRef SectionForcesServiceCrackControl As NodeSectionForcesServiceCrackControl, lineNo As Integer, sectionNo As Integer)
        Dim tmp As New clsSectionForce_bas.structSectionForce_NMV
        tmp = synolorApp.Construction.SLSCrackControl.Force.GetForce(lineNo, sectionNo)
        With SectionForcesServiceCrackControl
            .Mmax.M = tmp.MEdmax
            .Mmax.MSpecified = True
            .Mmax.N = tmp.NEdmax
            .Mmax.NSpecified = True
            .Mmax.V = tmp.VEdmax
            .Mmax.VSpecified = True

            .Mmin.N = tmp.NEdmin
            .Mmin.NSpecified = True
            .Mmin.M = tmp.MEdmin
            .Mmin.MSpecified = True
            .Mmin.V = tmp.VEdmin
            .Mmin.VSpecified = True

        End With

    End Sub

    ''' <summary>
    ''' Bending forces go to Mmax and Mmin and shear forces to Vmax and Vmin, both read as NMV
    ''' structs. This matches Read, which passed Vmax and Vmin through CreateStruct into PermShear.
    ''' </summary>
    Private Sub SetFatiguePermanent(ByRef sectionForcesFatiguePermanent As NodeSectionForcesFatiguePermanent, lineNo As Integer, sectionNo As Integer)
        Dim tmp As New clsSectionForce_bas.structSectionForce_NMV
        tmp = synolorApp.Construction.Fatigue.PermBending.GetForce(lineNo, sectionNo)
        With sectionForcesFatiguePermanent
            .Mmax.M = tmp.MEdmax
            .Mmax.MSpecified = True
            .Mmax.N = tmp.NEdmax
            .Mmax.NSpecified = True
            .Mmax.V = tmp.VEdmax
            .Mmax.VSpecified = True

            .Mmin.N = tmp.NEdmin
            .Mmin.NSpecified = True
            .Mmin.M = tmp.MEdmin
            .Mmin.MSpecified = True
            .Mmin.V = tmp.VEdmin
            .Mmin.VSpecified = True

        End With

        ' tmp is reused for the shear collection; its max fields fill Vmax and its min fields fill
        ' Vmin.
        tmp = synolorApp.Construction.Fatigue.PermShear.GetForce(lineNo, sectionNo)
        With sectionForcesFatiguePermanent
            .Vmax.M = tmp.MEdmax
            .Vmax.MSpecified = True
            .Vmax.N = tmp.NEdmax
            .Vmax.NSpecified = True
            .Vmax.V = tmp.VEdmax
            .Vmax.VSpecified = True

            .Vmin.N = tmp.NEdmin
            .Vmin.NSpecified = True
            .Vmin.M = tmp.MEdmin
            .Vmin.MSpecified = True
            .Vmin.V = tmp.VEdmin
            .Vmin.VSpecified = True

        End With
    End Sub
    ''' <summary>
    ''' Same bending-then-shear pattern as SetFatiguePermanent, using the variable fatigue
    ''' collections.
    ''' </summary>
    Private Sub SetFatigueVariable(ByRef sectionForcesFatigueVariable As NodeSectionForcesFatigueVariable, lineNo As Integer, sectionNo As Integer)
        Dim tmp As New clsSectionForce_bas.structSectionForce_NMV
        tmp = synolorApp.Construction.Fatigue.VarBending.GetForce(lineNo, sectionNo)
        With sectionForcesFatigueVariable
            .Mmax.M = tmp.MEdmax
            .Mmax.MSpecified = True
            .Mmax.N = tmp.NEdmax
            .Mmax.NSpecified = True
            .Mmax.V = tmp.VEdmax
            .Mmax.VSpecified = True

            .Mmin.N = tmp.NEdmin
            .Mmin.NSpecified = True
            .Mmin.M = tmp.MEdmin
            .Mmin.MSpecified = True
            .Mmin.V = tmp.VEdmin
            .Mmin.VSpecified = True

        End With

        tmp = synolorApp.Construction.Fatigue.VarShear.GetForce(lineNo, sectionNo)
        With sectionForcesFatigueVariable
            .Vmax.M = tmp.MEdmax
            .Vmax.MSpecified = True
            .Vmax.N = tmp.NEdmax
            .Vmax.NSpecified = True
            .Vmax.V = tmp.VEdmax
            .Vmax.VSpecified = True

            .Vmin.N = tmp.NEdmin
            .Vmin.NSpecified = True
            .Vmin.M = tmp.MEdmin
            .Vmin.MSpecified = True
            .Vmin.V = tmp.VEdmin
            .Vmin.VSpecified = True

        End With
    End Sub

    ''' <summary>
    ''' Same bending-then-shear pattern as SetFatiguePermanent, using the cyclic fatigue
    ''' collections.
    ''' </summary>
    Private Sub SetFatigueCyclicBending(ByRef sectionForcesFatigueCyclic As NodeSectionForcesFatigueCyclic, lineNo As Integer, sectionNo As Integer)
        Dim tmp As New clsSectionForce_bas.structSectionForce_NMV
        tmp = synolorApp.Construction.Fatigue.CyclicBending.GetForce(lineNo, sectionNo)
        With sectionForcesFatigueCyclic
            .Mmax.M = tmp.MEdmax
            .Mmax.MSpecified = True
            .Mmax.N = tmp.NEdmax
            .Mmax.NSpecified = True
            .Mmax.V = tmp.VEdmax
            .Mmax.VSpecified = True

            .Mmin.N = tmp.NEdmin
            .Mmin.NSpecified = True
            .Mmin.M = tmp.MEdmin
            .Mmin.MSpecified = True
            .Mmin.V = tmp.VEdmin
            .Mmin.VSpecified = True

        End With
        tmp = synolorApp.Construction.Fatigue.CyclicShear.GetForce(lineNo, sectionNo)
        With sectionForcesFatigueCyclic
            .Vmax.M = tmp.MEdmax
            .Vmax.MSpecified = True
            .Vmax.N = tmp.NEdmax
            .Vmax.NSpecified = True
            .Vmax.V = tmp.VEdmax
            .Vmax.VSpecified = True

            .Vmin.N = tmp.NEdmin
            .Vmin.NSpecified = True
            .Vmin.M = tmp.MEdmin
            .Vmin.MSpecified = True
            .Vmin.V = tmp.VEdmin
            .Vmin.VSpecified = True

        End With

    End Sub


    ''' <summary>
    ''' Copies project identifiers into synolorApp.Info and the class limits into the classification
    ''' settings. ClassAValue and ClassBValue are scaled by ten, so 2.5 becomes 25, and the same
    ''' value goes into both the reference entry and the new bending entry of each class.
    ''' </summary>
    Private Sub ExtractInputInfo(element As Object)
        If Not element.GetType() Is GetType(InputInfo) Then Return
        With DirectCast(element, InputInfo)
            With .ProjectData
                synolorApp.Info.BerId = .Id
                synolorApp.Info.Position = .Line1
                synolorApp.Info.Projekt = .Name
            End With
            With .ResultData
                ' This takes effect for result node lines only when the InputInfo item comes
                ' before them in the file; otherwise those lines use the value left from an
                ' earlier read, or False.
                LineDirectionTrans = (.LineDirection = "T")
                Dim ClassA As Single = CSng(.ClassAValue)
                Dim ClassB As Single = CSng(.ClassBValue)
                synolorApp.Construction.Classification.ARef.num = ClassA * 10
                synolorApp.Construction.Classification.BRef.num = ClassB * 10
                synolorApp.Construction.Classification.ANew_bending.num = ClassA * 10
                synolorApp.Construction.Classification.BNew_bending.num = ClassB * 10
            End With
        End With
    End Sub

    ''' <summary>
    ''' Adds one NodeRepresentations entry per input node, keyed by the label converted with CInt.
    ''' </summary>
    Private Sub ExtractInputNodes(Geometry As clsGeometry, element As Object)
        If Not element.GetType() Is GetType(InputNodes) Then Return
        'Use this if it is inputnodes
        For Each inputNode In DirectCast(element, InputNodes).Node
            Dim nodeCoord As New structNodeCoord
            With inputNode
                nodeCoord.Label = CInt(.Label)
                nodeCoord.XCoord = .Xcoord
                nodeCoord.YCoord = .Ycoord
                nodeCoord.ZCoord = .Zcoord
            End With
            Geometry.Shapes.NodeRepresentations.Add(nodeCoord.Label, nodeCoord)
        Next
    End Sub

    Private Sub ExtractResultNodeLineData(ByRef element As Object, ByRef lineNo As Integer, ByRef sectionNo As Integer)
        If Not element.GetType() Is GetType(InputResultNodeLine) Then Return
        With DirectCast(element, InputResultNodeLine)
            sectionNo = 0
            ' Ids are appended in line order, and Write looks them up by the same index.
            clsLines.desc.Add(.Id)
            For Each inputNode In .Node
                Dim isSupport As Boolean
                Dim bw As Single
                Dim h As Single
                With inputNode.Geometry
                    ' "Yes", "Y" and "J" all mark a support; any other value, including a missing
                    ' one, does not.
                    isSupport = .Support = "Yes" Or .Support = "Y" Or .Support = "J"
                    ' Defaults of 1 are used when the file gives no value. h also falls back to 1
                    ' when it is 0.15 or less, so h = 0.10 is stored as 1 while h = 0.30 is kept.
                    bw = 1
                    h = 1
                    If .hSpecified And .h > 0.15 Then h = CSng(.h)
                    If .bwSpecified Then bw = CSng(.bw)
                    ' Only the first node of each Read sets the section type, h and bw.
                    If bSetTvarsnitt Then
                        If .typeSpecified Then
                            ' Types outside 1 to 9 become rectangular in SetTvarsnittTyp, and a
                            ' missing type is treated as 7.
                            SetTvarsnittTyp(CInt(.type))
                        Else
                            SetTvarsnittTyp(7)
                        End If
                        synolorApp.Construction.Tvarsnitt.h.num = h
                        synolorApp.Construction.Tvarsnitt.bw.num = bw
                        bSetTvarsnitt = False
                    End If
                    ' The first coordinate argument is the one along the line direction: Tcoord
                    ' when the direction is transverse, Lcoord otherwise. SetGeometry relies on
                    ' this order when writing.
                    If LineDirectionTrans Then
                        synolorApp.Construction.Geometry.path.Add(lineNo, sectionNo, inputNode.NodeNumber, CSng(.Tcoord), CSng(.Lcoord), h, bw, isSupport)
                    Else
                        synolorApp.Construction.Geometry.path.Add(lineNo, sectionNo, inputNode.NodeNumber, CSng(.Lcoord), CSng(.Tcoord), h, bw, isSupport)
                    End If
                End With

                Dim forces = New List(Of clsSectionForce_bas.structSectionForce_NMV)
                Dim shearForces = New List(Of clsSectionShearForce_bas.structSectionForce_NMVV)
                forces.Clear()
                shearForces.Clear()

                'The gui also need ultimate shear forces. It can be set togher with the moments
                For Each ultimate In inputNode.SectionForces(0).Ultimate.ToList
                    clsBrigadeReaderHelper.CreateStruct(ultimate.Mmax, ultimate.Mmin, forces)
                    clsBrigadeReaderHelper.CreateStruct_V(ultimate.Vmax, ultimate.Vmin, shearForces)
                Next
                synolorApp.Construction.ULSBending.Force.AddMax(lineNo, sectionNo, forces)
                synolorApp.Construction.ULSShear.Force.AddMax(lineNo, sectionNo, shearForces)

                ' The remaining categories are optional: when one is absent, nothing is added to
                ' that collection for this section.
                If Not IsNothing(inputNode.SectionForces(0).ServiceCrackWidth) Then
                    forces.Clear()
                    For Each crackWidth In inputNode.SectionForces(0).ServiceCrackWidth.ToList
                        clsBrigadeReaderHelper.CreateStruct(crackWidth.Mmax, crackWidth.Mmin, forces)
                    Next
                    synolorApp.Construction.SLSCrackWidth.Force.AddMax(lineNo, sectionNo, forces)
                End If

                If Not IsNothing(inputNode.SectionForces(0).ServiceCrackControl) Then
                    forces.Clear()
                    For Each crackControl In inputNode.SectionForces(0).ServiceCrackControl.ToList
                        clsBrigadeReaderHelper.CreateStruct(crackControl.Mmax, crackControl.Mmin, forces)
                    Next
                    synolorApp.Construction.SLSCrackControl.Force.AddMax(lineNo, sectionNo, forces)
                End If

                ' Each fatigue category is read twice through the same CreateStruct. Mmax and Mmin
                ' go to the bending collection, then Vmax and Vmin go to the shear collection,
                ' with forces cleared between the two passes.
                If Not IsNothing(inputNode.SectionForces(0).FatiguePermanent) Then
                    forces.Clear()
                    For Each permanent In inputNode.SectionForces(0).FatiguePermanent.ToList
                        clsBrigadeReaderHelper.CreateStruct(permanent.Mmax, permanent.Mmin, forces)
                    Next
                    synolorApp.Construction.Fatigue.PermBending.AddMax(lineNo, sectionNo, forces)
                    forces.Clear()
                    For Each permanent In inputNode.SectionForces(0).FatiguePermanent.ToList
                        clsBrigadeReaderHelper.CreateStruct(permanent.Vmax, permanent.Vmin, forces)
                    Next
                    synolorApp.Construction.Fatigue.PermShear.AddMax(lineNo, sectionNo, forces)
                End If

                If Not IsNothing(inputNode.SectionForces(0).FatigueVariable) Then
                    forces.Clear()
                    For Each variable In inputNode.SectionForces(0).FatigueVariable.ToList
                        clsBrigadeReaderHelper.CreateStruct(variable.Mmax, variable.Mmin, forces)
                    Next
                    synolorApp.Construction.Fatigue.VarBending.AddMax(lineNo, sectionNo, forces)
                    forces.Clear()
                    For Each variable In inputNode.SectionForces(0).FatigueVariable.ToList
                        clsBrigadeReaderHelper.CreateStruct(variable.Vmax, variable.Vmin, forces)
                    Next
                    synolorApp.Construction.Fatigue.VarShear.AddMax(lineNo, sectionNo, forces)
                End If

                If Not IsNothing(inputNode.SectionForces(0).FatigueCyclic) Then
                    forces.Clear()
                    For Each cyclic In inputNode.SectionForces(0).FatigueCyclic.ToList
                        clsBrigadeReaderHelper.CreateStruct(cyclic.Mmax, cyclic.Mmin, forces)
                    Next
                    synolorApp.Construction.Fatigue.CyclicBending.AddMax(lineNo, sectionNo, forces)
                    forces.Clear()
                    For Each cyclic In inputNode.SectionForces(0).FatigueCyclic.ToList
                        clsBrigadeReaderHelper.CreateStruct(cyclic.Vmax, cyclic.Vmin, forces)
                    Next
                    synolorApp.Construction.Fatigue.CyclicShear.AddMax(lineNo, sectionNo, forces)
                End If

                ' ClassA and ClassB fill both a bending and a shear collection per section; Write
                ' sets none of these values.
                If Not IsNothing(inputNode.SectionForces(0).ClassA) Then
                    forces.Clear()
                    shearForces.Clear()
                    For Each classA In inputNode.SectionForces(0).ClassA.ToList
                        clsBrigadeReaderHelper.CreateStruct(classA.Mmax, classA.Mmin, forces)
                        clsBrigadeReaderHelper.CreateStruct_V(classA.Vmax, classA.Vmin, shearForces)
                    Next
                    synolorApp.Construction.Classification.ClassA_Bending.AddMax(lineNo, sectionNo, forces)
                    synolorApp.Construction.Classification.ClassA_Shear.AddMax(lineNo, sectionNo, shearForces)
                End If

                If Not IsNothing(inputNode.SectionForces(0).ClassB) Then
                    forces.Clear()
                    shearForces.Clear()
                    For Each classB In inputNode.SectionForces(0).ClassB.ToList
                        clsBrigadeReaderHelper.CreateStruct(classB.Mmax, classB.Mmin, forces)
                        clsBrigadeReaderHelper.CreateStruct_V(classB.Vmax, classB.Vmin, shearForces)
                    Next
                    synolorApp.Construction.Classification.ClassB_Bending.AddMax(lineNo, sectionNo, forces)
                    synolorApp.Construction.Classification.ClassB_Shear.AddMax(lineNo, sectionNo, shearForces)
                End If

                sectionNo += 1
            Next
            ' Overwritten by every line, so it ends as the last line's node count.
            NoOfSections = sectionNo
            lineNo += 1
            NoOfLines = lineNo

            debugInfo.AppendFormat("Elapsed time after {0} row: {1}{2}", lineNo.ToString, timer.ElapsedMilliseconds.ToString, Environment.NewLine)
        End With
    End Sub
    ''' <summary>
    ''' For each node of SR4 or S4R elements, records how many element references it has and which
    ''' elements refer to it. It then adds a direction entry to CornerNodes for each node used by
    ''' exactly one such element. On a 2 by 2 grid of quads, the four outer corners are referenced
    ''' once, edge midpoints twice and the centre four times, so only the four corners are added.
    ''' </summary>
    Private Sub ExtractElementData(element As Object, ByRef Geometry As clsGeometry)
        If Not element.GetType() Is GetType(InputElements) Then Return
        'Use this if it is inputelements
        Dim elements = DirectCast(element, InputElements).Element
        ' i counts every element, including those of other types, so the index stored by
        ' AddNodesElement is the position in the full elements array that is used again below.
        Dim i As Integer = 0
        For Each el In elements
            If el.Type = "SR4" Or el.Type = "S4R" Then
                AddNodesElement(el.Label, el.Node1, i, Geometry)
                AddNodesElement(el.Label, el.Node2, i, Geometry)
                AddNodesElement(el.Label, el.Node3, i, Geometry)
                AddNodesElement(el.Label, el.Node4, i, Geometry)
            End If
            i += 1
        Next
        'Set direction data for outer coupled nodes
        For Each pair In Geometry.NodeCoupling
            ' Only once-referenced nodes qualify, and their Element1ref points to the single
            ' element that uses them; that element and the node coordinates are passed to the
            ' direction calculation.
            If pair.Value.TimesReferencedInElement = 1 Then
                Dim direction = New StructNodeDirection
                clsBrigadeReaderHelper.CalculateDirectionData(elements(pair.Value.Element1ref), Geometry.Shapes.NodeRepresentations, direction)
                direction.Element = pair.Value.Element1
                Geometry.CornerNodes.Add(pair.Key, direction)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Used to extract the elements attached directly to a node. Both element and element-
    ''' </summary>
    ''' <param name="element">Element to extract</param>
    ''' <param name="node">The node to extact the element from.</param>
    ''' <param name="elementref">A reference to elements array in epno</param> 
    Private Sub AddNodesElement(element As String, node As String, elementref As Integer, ByRef Geometry As clsGeometry)
        ' The first reference creates the entry with a count of 1 and Element1. Later references
        ' raise the count, and the second and third also set Element2, so the third overwrites the
        ' second's element. From the fourth on, only the count changes; a node shared by four
        ' quads ends with a count of 4 and Element2 from the third.
        If Geometry.NodeCoupling.ContainsKey(node) Then
            Dim newNode = Geometry.NodeCoupling.Item(node)
            If newNode.TimesReferencedInElement > 2 Then
                newNode.TimesReferencedInElement += 1
            Else
                newNode.TimesReferencedInElement += 1
                newNode.Element2 = element
            End If
            ' The updated record is stored back under the same key so the changed count and
            ' Element2 are kept.
            Geometry.NodeCoupling(node) = newNode
        Else
            Dim newNode As New structNodeCoupling
            newNode.Element1 = element
            newNode.Element2 = Nothing
            ' Only the first element's array position is recorded; ExtractElementData uses it for
            ' once-referenced nodes.
            newNode.Element1ref = elementref
            newNode.TimesReferencedInElement = 1
            Geometry.NodeCoupling.Add(node, newNode)
        End If

    End Sub
    ''' <summary>
    ''' Maps the file's numeric section type, 1 to 9, onto the section type enum; any other number
    ''' falls back to rectangular, the same as 1.
    ''' </summary>
    Private Sub SetTvarsnittTyp(Typ As Integer)
        Select Case Typ
            Case 1
                synolorApp.Construction.Tvarsnitt.Typ = enumTvarSnittsTyper.eRegtangulart
            Case 2
                synolorApp.Construction.Tvarsnitt.Typ = enumTvarSnittsTyper.eT_tvarsnitt
            Case 3
                synolorApp.Construction.Tvarsnitt.Typ = enumTvarSnittsTyper.eKant_balk
            Case 4
                synolorApp.Construction.Tvarsnitt.Typ = enumTvarSnittsTyper.esoff_balk
            Case 5
                synolorApp.Construction.Tvarsnitt.Typ = enumTvarSnittsTyper.e8_kantigt
            Case 6
                synolorApp.Construction.Tvarsnitt.Typ = enumTvarSnittsTyper.eI_tvarsnitt

            Case 7
                synolorApp.Construction.Tvarsnitt.Typ = enumTvarSnittsTyper.eplatta
            Case 8
                synolorApp.Construction.Tvarsnitt.Typ = enumTvarSnittsTyper.eTragBalk
            Case 9
                synolorApp.Construction.Tvarsnitt.Typ = enumTvarSnittsTyper.ePlattbalk
            Case Else
                synolorApp.Construction.Tvarsnitt.Typ = enumTvarSnittsTyper.eRegtangulart
        End Select
    End Sub
End Class
