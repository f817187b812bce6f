''' <summary>
''' Maps the section forces held in synolorApp.Construction onto the input classes. Each line in
''' clsLines becomes one result line, and each section on that line becomes one node.
''' </summary>
Public Class clsBrigadeReader

    ''' <summary>
    ''' Set only by SetLineDirectionTrans during Write and read by SetGeometry for each node. It is
    ''' True when the result data line direction is "T". A value assigned by a caller before Write
    ''' is overwritten before any node uses it.
    ''' </summary>
    Public Property LineDirectionTrans As Boolean

    ''' <summary>
    ''' Builds the whole input object in memory and hands it to
    ''' clsBrigadeReaderHelper.WriteInputObject only at the end, so an exception while reading any
    ''' force skips that call. Items ends up with the InputInfo first, then one InputResultNodeLine
    ''' per entry of clsLines, in line order. If clsLines is empty, Items holds only the InputInfo.
    ''' </summary>
    Public Sub Write(path As String)
        Dim brigadeReaderInput As Input = New Input()
        Dim info As New InputInfo
        Dim iResult As New InputInfoResultData
        Dim iProject As New InputInfoProjectData

        'Mainapp-settings
        info.SoftwareProduct = "cdbImport"
        info.SoftwareVersion = "1.0"
        ' The file date and time come from the shared synolorApp.Info state rather than from the
        ' clock, so runs made with the same info carry the same stamp.
        info.FileCreatedDate = synolorApp.Info.Datum
        info.FileCreatedTime = synolorApp.Info.Tid


        'Projekt-settings
        iProject.Id = "1"
        iProject.Line1 = "1"
        iProject.Name = "test"

        'Result-settings
        iResult.ClassAValue = "12"
        iResult.ClassBValue = "18"
        iResult.LineDirection = "L"

        'Sätter settingsen
        info.ResultData = iResult
        info.ProjectData = iProject
        ' Must come after ResultData is assigned above, because it reads info.ResultData. It must
        ' also come before the node loop, because SetGeometry reads LineDirectionTrans for every
        ' node.
        SetLineDirectionTrans(info)

        ' Lists created as temporary storage
        Dim retInput As List(Of Object) = New List(Of Object)
        ' In the loop below, lineNo runs over clsLines but also indexes Geometry.path and every
        ' force table, so these are expected to share one line numbering. lineNodeList is replaced
        ' by a new list for each line. A line whose path count is zero still yields a result line,
        ' with an empty Node array.
        Dim lineNodeList As List(Of Node)

        'Legger inputInfo først
        retInput.Add(info)

        ' Loops all Lines and adds necessary data to brigadeReaderInput
        For lineNo As Integer = 0 To clsLines.Count() - 1
            'Create temporary List for listing nodes
            lineNodeList = New List(Of Node)
            'Loops nodes in line
            For sectionNo As Integer = 0 To synolorApp.Construction.Geometry.path.Count(lineNo) - 1
                'Get nodeId and initialize node
                Dim nodeId As String = synolorApp.Construction.Geometry.path.GetNode(lineNo, sectionNo)
                ' InitializeNode allocates every sub-object the setters below write into. A node
                ' not built this way would fail on a Nothing array or member.
                Dim tmpNode As Node = InitializeNode(nodeId)

                With tmpNode
                    ' The coordinates depend on LineDirectionTrans, set earlier in Write.
                    SetGeometry(.Geometry, lineNo, sectionNo)

                    ' SetUltimateM and SetUltimateV write into the same Ultimate(0) element but
                    ' into different members (Mmax/Mmin versus Vmax), so swapping the two calls
                    ' changes nothing.
                    SetUltimateM(.SectionForces(0).Ultimate(0), lineNo, sectionNo)
                    SetUltimateV(.SectionForces(0).Ultimate(0), lineNo, sectionNo)

                    ' Crack width and crack control come from two separate force tables. They go
                    ' into two separate single-element arrays of the same SectionForces(0).
                    SetSLSCrackWidth(.SectionForces(0).ServiceCrackWidth(0), lineNo, sectionNo)
                    SetSLSCrackControl(.SectionForces(0).ServiceCrackControl(0), lineNo, sectionNo)

                    ' This is the same flag that InitializeNode checks, and the fatigue arrays
                    ' exist only when it was True there. Dropping this check would index a Nothing
                    ' array and throw a NullReferenceException, and the flag must not change
                    ' between InitializeNode and this point.
                    If synolorApp.Construction.Fatigue.SectionForceRead Then
                        SetFatiguePermanent(.SectionForces(0).FatiguePermanent(0), lineNo, sectionNo)
                        SetFatigueVariable(.SectionForces(0).FatigueVariable(0), lineNo, sectionNo)
                        SetFatigueCyclicBending(.SectionForces(0).FatigueCyclic(0), lineNo, sectionNo)
                    End If

                    ' This mirrors the classification guard in InitializeNode, so ClassA and
                    ' ClassB are indexed only when they were allocated.
                    If synolorApp.Construction.Classification.SectionForceRead Then
                        SetClassAM(.SectionForces(0).ClassA(0), lineNo, sectionNo)
                        SetClassBM(.SectionForces(0).ClassB(0), lineNo, sectionNo)
                    End If


                End With

                'Adds node to current list
                lineNodeList.Add(tmpNode)

            Next
            'Adds line with nodes to brigadeReaderInput
            retInput.Add(CreateResultNodeLine(clsLines.Desc4(lineNo), lineNodeList.ToArray()))
        Next
        ' Makes final input ready for output
        brigadeReaderInput.Items = retInput.ToArray()

        ' Write xml to disk
        clsBrigadeReaderHelper.WriteInputObject(path, brigadeReaderInput)
    End Sub

    ''' <summary>
    ''' Pairs the line id taken from clsLines.Desc4 with the node array in section order. The array
    ''' is stored as passed, not copied.
    ''' </summary>
    Private Function CreateResultNodeLine(id As String, nodeList() As Node) As InputResultNodeLine
        Dim inputNodeLine As New InputResultNodeLine
        inputNodeLine.Id = id
        inputNodeLine.Node = nodeList

        Return inputNodeLine
    End Function

    ''' <summary>
    ''' Builds the node skeleton. Each force group gets a one-element array whose only element
    ''' already holds Mmax and Mmin objects, and Vmax and Vmin where that group has them, so the
    ''' setters can assign fields directly. The fatigue and class groups are created only when their
    ''' SectionForceRead flag is True; otherwise those members keep whatever a new Node gives them.
    ''' </summary>
    Private Function InitializeNode(id As String) As Node

        Dim node As New Node

        node.NodeNumber = id

        ' A declaration with (0) gives an upper bound of 0, that is, an array of exactly one
        ' element at index 0. Index 0 is the only one Write uses.
        Dim nodeSectionForceList(0) As NodeSectionForces

        node.SectionForces = nodeSectionForceList

        ' A new array holds Nothing in its slot, so this element must be filled before any member
        ' access below.
        node.SectionForces(0) = New NodeSectionForces

        ' Geometry is left empty here; Write fills it through SetGeometry after this function
        ' returns.
        node.Geometry = New NodeGeometry()

        'Sets up the ultimates
        Dim nodeSectionForcesUltimateList(0) As NodeSectionForcesUltimate
        node.SectionForces(0).Ultimate = nodeSectionForcesUltimateList
        node.SectionForces(0).Ultimate(0) = New NodeSectionForcesUltimate()
        node.SectionForces(0).Ultimate(0).Mmax = New Mmax()
        node.SectionForces(0).Ultimate(0).Mmin = New Mmin()
        node.SectionForces(0).Ultimate(0).Vmax = New Vmax()
        node.SectionForces(0).Ultimate(0).Vmin = New Vmin()


        'Sets up the SLSCrackWidth
        Dim nodeSectionForcesServiceCrackWidthList(0) As NodeSectionForcesServiceCrackWidth
        ' The crack width and crack control groups get only Mmax and Mmin, matching
        ' SetSLSCrackWidth and SetSLSCrackControl, which write only those two members.
        node.SectionForces(0).ServiceCrackWidth = nodeSectionForcesServiceCrackWidthList
        node.SectionForces(0).ServiceCrackWidth(0) = New NodeSectionForcesServiceCrackWidth()
        node.SectionForces(0).ServiceCrackWidth(0).Mmax = New Mmax()
        node.SectionForces(0).ServiceCrackWidth(0).Mmin = New Mmin()

        'Sets up the SLSCrackControl
        Dim nodeSectionForcesServiceCrackControlList(0) As NodeSectionForcesServiceCrackControl
        node.SectionForces(0).ServiceCrackControl = nodeSectionForcesServiceCrackControlList
        node.SectionForces(0).ServiceCrackControl(0) = New NodeSectionForcesServiceCrackControl()
        node.SectionForces(0).ServiceCrackControl(0).Mmax = New Mmax()
        node.SectionForces(0).ServiceCrackControl(0).Mmin = New Mmin()


        ' These allocations must stay in step with the fatigue guard in Write. A group added here
        ' needs a matching setter call under that guard, and a setter added there needs its
        ' allocation here.
        If synolorApp.Construction.Fatigue.SectionForceRead Then
            'Sets up the FatiguePermanent
            Dim nodeSectionForcesFatiguePermanentList(0) As NodeSectionForcesFatiguePermanent
            node.SectionForces(0).FatiguePermanent = nodeSectionForcesFatiguePermanentList
            node.SectionForces(0).FatiguePermanent(0) = New NodeSectionForcesFatiguePermanent()
            node.SectionForces(0).FatiguePermanent(0).Mmax = New Mmax()
            node.SectionForces(0).FatiguePermanent(0).Mmin = New Mmin()
            node.SectionForces(0).FatiguePermanent(0).Vmax = New Vmax()
            node.SectionForces(0).FatiguePermanent(0).Vmin = New Vmin()

            'Sets up the FatigueVariable
            Dim nodeSectionForcesFatigueVariableList(0) As NodeSectionForcesFatigueVariable
            node.SectionForces(0).FatigueVariable = nodeSectionForcesFatigueVariableList
            node.SectionForces(0).FatigueVariable(0) = New NodeSectionForcesFatigueVariable()
            node.SectionForces(0).FatigueVariable(0).Mmax = New Mmax()
            node.SectionForces(0).FatigueVariable(0).Mmin = New Mmin()
            node.SectionForces(0).FatigueVariable(0).Vmax = New Vmax()
            node.SectionForces(0).FatigueVariable(0).Vmin = New Vmin()

            'Sets up the FatigueCyclic
            Dim nodeSectionForcesFatigueCyclicList(0) As NodeSectionForcesFatigueCyclic
            node.SectionForces(0).FatigueCyclic = nodeSectionForcesFatigueCyclicList
            node.SectionForces(0).FatigueCyclic(0) = New NodeSectionForcesFatigueCyclic()
            node.SectionForces(0).FatigueCyclic(0).Mmax = New Mmax()
            node.SectionForces(0).FatigueCyclic(0).Mmin = New Mmin()
            node.SectionForces(0).FatigueCyclic(0).Vmax = New Vmax()
            node.SectionForces(0).FatigueCyclic(0).Vmin = New Vmin()
        End If

        ' Same pairing as the fatigue block, with the Classification flag and SetClassAM and
        ' SetClassBM.
        If synolorApp.Construction.Classification.SectionForceRead Then
            'Sets up the A class
            Dim nodeSectionForcesClassAList(0) As NodeSectionForcesClassA
            node.SectionForces(0).ClassA = nodeSectionForcesClassAList
            node.SectionForces(0).ClassA(0) = New NodeSectionForcesClassA()
            node.SectionForces(0).ClassA(0).Mmax = New Mmax()
            node.SectionForces(0).ClassA(0).Mmin = New Mmin()
            node.SectionForces(0).ClassA(0).Vmax = New Vmax()
            node.SectionForces(0).ClassA(0).Vmin = New Vmin()

            'Sets up the B class
            Dim nodeSectionForcesClassBList(0) As NodeSectionForcesClassB
            node.SectionForces(0).ClassB = nodeSectionForcesClassBList
            node.SectionForces(0).ClassB(0) = New NodeSectionForcesClassB()
            node.SectionForces(0).ClassB(0).Mmax = New Mmax()
            node.SectionForces(0).ClassB(0).Mmin = New Mmin()
            node.SectionForces(0).ClassB(0).Vmax = New Vmax()
            node.SectionForces(0).ClassB(0).Vmin = New Vmin()
        End If
        Return node
    End Function

    ''' <summary>
    ''' The comparison is exact. Any other value, including "L", a lower-case "t" or Nothing, gives
    ''' False.
    ''' </summary>
    Private Sub SetLineDirectionTrans(info As InputInfo)
        With info.ResultData
            LineDirectionTrans = (.LineDirection = "T")
        End With
    End Sub
    ''' <summary>
    ''' DataAccess fills the local variables through its arguments for the given line and section.
    ''' The "LOAD" argument is passed through unchanged.
    ''' </summary>
    Private Sub SetGeometry(ByRef nodeGeometry As NodeGeometry, lineNo As Integer, sectionNo As Integer)
        Dim node_ As String = Nothing
        Dim coord1 As Single
        ' The constant 0 goes to whichever axis coordinate does not receive coord1.
        Const coord2 As Single = 0.0
        Dim hok As Single
        Dim height As Single
        Dim webWidth As Single
        Dim Nexc As Single
        Dim isSupport As Boolean

        synolorApp.Construction.Geometry.path.DataAccess(lineNo, sectionNo,
            node_,
            coord1,
            hok,
            height,
            webWidth,
            Nexc,
            isSupport,
            "LOAD")

        With nodeGeometry
            ' Support is written as the strings "Yes" or "No", not as a Boolean.
            .Support = If(isSupport, "Yes", "No")
            .bw = webWidth
            ' Every value written here and in the setters below is followed by its Specified flag
            ' set to True. A new field should keep that pairing.
            .bwSpecified = True
            .h = height
            .hSpecified = True
            .type = 7
            .typeSpecified = True
            ' Exactly one of Tcoord and Lcoord carries coord1. For example, with
            ' LineDirectionTrans False and coord1 = 12.5, Lcoord is 12.5 and Tcoord is 0; with it
            ' True, Tcoord is 12.5 and Lcoord is 0.
            .Tcoord = If(LineDirectionTrans, coord1, coord2)
            .TcoordSpecified = True
            .Lcoord = If(Not LineDirectionTrans, coord1, coord2)
            .LcoordSpecified = True
        End With
    End Sub
    ''' <summary>
    ''' Reads the ULS bending force for one section as a max/min set of N, M and V. The max fields
    ''' go to Mmax and the min fields to Mmin, so each of the two holds the N, M and V that belong
    ''' together.
    ''' </summary>
    Private Sub SetUltimateM(ByRef sectionForcesUltimate As NodeSectionForcesUltimate, lineNo As Integer, sectionNo As Integer)
        Dim force As New clsSectionForce_bas.structSectionForce_NMV
        force = synolorApp.Construction.ULSBending.force.GetForce(lineNo, sectionNo)
        sectionForcesUltimate.Mmax.M = force.MEdmax
        sectionForcesUltimate.Mmax.MSpecified = True
        sectionForcesUltimate.Mmax.N = force.NEdmax
        sectionForcesUltimate.Mmax.NSpecified = True
        sectionForcesUltimate.Mmax.V = force.VEdmax
        sectionForcesUltimate.Mmax.VSpecified = True
        sectionForcesUltimate.Mmin.N = force.NEdmin
        sectionForcesUltimate.Mmin.NSpecified = True
        sectionForcesUltimate.Mmin.M = force.MEdmin
        sectionForcesUltimate.Mmin.MSpecified = True
        sectionForcesUltimate.Mmin.V = force.VEdmin
        sectionForcesUltimate.Mmin.VSpecified = True
    End Sub
    ''' <summary>
    ''' The shear structure carries single NEd, MEd, VEd and VpEd values rather than a max/min pair,
    ''' and all of them go into Vmax. Vp is written only by this setter.
    ''' </summary>
    Private Sub SetUltimateV(ByRef sectionForcesUltimate As NodeSectionForcesUltimate, lineNo As Integer, sectionNo As Integer)
        Dim force As New clsSectionShearForce_bas.structSectionShearForce
        force = synolorApp.Construction.ULSShear.force.GetForce(lineNo, sectionNo)
        sectionForcesUltimate.Vmax.N = force.NEd
        sectionForcesUltimate.Vmax.NSpecified = True
        sectionForcesUltimate.Vmax.M = force.MEd
        sectionForcesUltimate.Vmax.MSpecified = True
        sectionForcesUltimate.Vmax.V = force.VEd
        sectionForcesUltimate.Vmax.VSpecified = True
        sectionForcesUltimate.Vmax.Vp = force.VpEd
        sectionForcesUltimate.Vmax.VpSpecified = True
    End Sub
    ''' <summary>
    ''' Uses the same max/min mapping as SetUltimateM, reading from the SLSCrackWidth table and
    ''' writing into ServiceCrackWidth(0).
    ''' </summary>
    Private Sub SetSLSCrackWidth(ByRef sectionForcesServiceCrackWidth As NodeSectionForcesServiceCrackWidth, lineNo As Integer, sectionNo As Integer)
        Dim force As New clsSectionForce_bas.structSectionForce_NMV
        force = synolorApp.Construction.SLSCrackWidth.force.GetForce(lineNo, sectionNo)
        sectionForcesServiceCrackWidth.Mmax.M = force.MEdmax
        sectionForcesServiceCrackWidth.Mmax.MSpecified = True
        sectionForcesServiceCrackWidth.Mmax.N = force.NEdmax
        sectionForcesServiceCrackWidth.Mmax.NSpecified = True
        sectionForcesServiceCrackWidth.Mmax.V = force.VEdmax
        sectionForcesServiceCrackWidth.Mmax.VSpecified = True
        sectionForcesServiceCrackWidth.Mmin.N = force.NEdmin
        sectionForcesServiceCrackWidth.Mmin.NSpecified = True
        sectionForcesServiceCrackWidth.Mmin.M = force.MEdmin
        sectionForcesServiceCrackWidth.Mmin.MSpecified = True
        sectionForcesServiceCrackWidth.Mmin.V = force.VEdmin
        sectionForcesServiceCrackWidth.Mmin.VSpecified = True
    End Sub
    ''' <summary>
    ''' Uses the same mapping again, reading from the SLSCrackControl table and writing into
    ''' ServiceCrackControl(0).
    ''' </summary>
    Private Sub SetSLSCrackControl(ByRef SectionForcesServiceCrackControl As NodeSectionForcesServiceCrackControl, lineNo As Integer, sectionNo As Integer)
        Dim force As New clsSectionForce_bas.structSectionForce_NMV
        force = synolorApp.Construction.SLSCrackControl.force.GetForce(lineNo, sectionNo)
        SectionForcesServiceCrackControl.Mmax.M = force.MEdmax
        SectionForcesServiceCrackControl.Mmax.MSpecified = True
        SectionForcesServiceCrackControl.Mmax.N = force.NEdmax
        SectionForcesServiceCrackControl.Mmax.NSpecified = True
        SectionForcesServiceCrackControl.Mmax.V = force.VEdmax
        SectionForcesServiceCrackControl.Mmax.VSpecified = True
        SectionForcesServiceCrackControl.Mmin.N = force.NEdmin
        SectionForcesServiceCrackControl.Mmin.NSpecified = True
        SectionForcesServiceCrackControl.Mmin.M = force.MEdmin
        SectionForcesServiceCrackControl.Mmin.MSpecified = True
        SectionForcesServiceCrackControl.Mmin.V = force.VEdmin
        SectionForcesServiceCrackControl.Mmin.VSpecified = True
    End Sub
    ''' <summary>
    ''' Makes two reads into the one local force, PermBending first and then PermShear. The bending
    ''' values must be copied out before the shear read overwrites them. Both reads return the NMV
    ''' max/min structure.
    ''' </summary>
    Private Sub SetFatiguePermanent(ByRef sectionForcesFatiguePermanent As NodeSectionForcesFatiguePermanent, lineNo As Integer, sectionNo As Integer)
        Dim force As New clsSectionForce_bas.structSectionForce_NMV

        'Set permanent bending
        force = synolorApp.Construction.Fatigue.PermBending.force.GetForce(lineNo, sectionNo)
        sectionForcesFatiguePermanent.Mmax.M = force.MEdmax
        sectionForcesFatiguePermanent.Mmax.MSpecified = True
        sectionForcesFatiguePermanent.Mmax.N = force.NEdmax
        sectionForcesFatiguePermanent.Mmax.NSpecified = True
        sectionForcesFatiguePermanent.Mmax.V = force.VEdmax
        sectionForcesFatiguePermanent.Mmax.VSpecified = True
        sectionForcesFatiguePermanent.Mmin.N = force.NEdmin
        sectionForcesFatiguePermanent.Mmin.NSpecified = True
        sectionForcesFatiguePermanent.Mmin.M = force.MEdmin
        sectionForcesFatiguePermanent.Mmin.MSpecified = True
        sectionForcesFatiguePermanent.Mmin.V = force.VEdmin
        sectionForcesFatiguePermanent.Mmin.VSpecified = True

        'Set permanent shear
        force = synolorApp.Construction.Fatigue.PermShear.force.GetForce(lineNo, sectionNo)
        ' From here on, force holds the shear values. MEdmax, NEdmax and VEdmax go to Vmax, and
        ' the min fields go to Vmin, mirroring how bending filled Mmax and Mmin.
        sectionForcesFatiguePermanent.Vmax.M = force.MEdmax
        sectionForcesFatiguePermanent.Vmax.MSpecified = True
        sectionForcesFatiguePermanent.Vmax.N = force.NEdmax
        sectionForcesFatiguePermanent.Vmax.NSpecified = True
        sectionForcesFatiguePermanent.Vmax.V = force.VEdmax
        sectionForcesFatiguePermanent.Vmax.VSpecified = True
        sectionForcesFatiguePermanent.Vmin.N = force.NEdmin
        sectionForcesFatiguePermanent.Vmin.NSpecified = True
        sectionForcesFatiguePermanent.Vmin.M = force.MEdmin
        sectionForcesFatiguePermanent.Vmin.MSpecified = True
        sectionForcesFatiguePermanent.Vmin.V = force.VEdmin
        sectionForcesFatiguePermanent.Vmin.VSpecified = True
    End Sub
    ''' <summary>
    ''' Follows the same two-read pattern as SetFatiguePermanent, using the VarBending and VarShear
    ''' tables and writing into FatigueVariable(0).
    ''' </summary>
    Private Sub SetFatigueVariable(ByRef sectionForcesFatigueVariable As NodeSectionForcesFatigueVariable, lineNo As Integer, sectionNo As Integer)
        Dim force As New clsSectionForce_bas.structSectionForce_NMV

        'Set variable bending
        force = synolorApp.Construction.Fatigue.VarBending.force.GetForce(lineNo, sectionNo)
        sectionForcesFatigueVariable.Mmax.M = force.MEdmax
        sectionForcesFatigueVariable.Mmax.MSpecified = True
        sectionForcesFatigueVariable.Mmax.N = force.NEdmax
        sectionForcesFatigueVariable.Mmax.NSpecified = True
        sectionForcesFatigueVariable.Mmax.V = force.VEdmax
        sectionForcesFatigueVariable.Mmax.VSpecified = True
        sectionForcesFatigueVariable.Mmin.N = force.NEdmin
        sectionForcesFatigueVariable.Mmin.NSpecified = True
        sectionForcesFatigueVariable.Mmin.M = force.MEdmin
        sectionForcesFatigueVariable.Mmin.MSpecified = True
        sectionForcesFatigueVariable.Mmin.V = force.VEdmin
        sectionForcesFatigueVariable.Mmin.VSpecified = True

        'Set variable shear
        force = synolorApp.Construction.Fatigue.VarShear.force.GetForce(lineNo, sectionNo)
        ' This read replaces the bending values held in force, which were already copied into Mmax
        ' and Mmin above.
        sectionForcesFatigueVariable.Vmax.M = force.MEdmax
        sectionForcesFatigueVariable.Vmax.MSpecified = True
        sectionForcesFatigueVariable.Vmax.N = force.NEdmax
        sectionForcesFatigueVariable.Vmax.NSpecified = True
        sectionForcesFatigueVariable.Vmax.V = force.VEdmax
        sectionForcesFatigueVariable.Vmax.VSpecified = True
        sectionForcesFatigueVariable.Vmin.N = force.NEdmin
        sectionForcesFatigueVariable.Vmin.NSpecified = True
        sectionForcesFatigueVariable.Vmin.M = force.MEdmin
        sectionForcesFatigueVariable.Vmin.MSpecified = True
        sectionForcesFatigueVariable.Vmin.V = force.VEdmin
        sectionForcesFatigueVariable.Vmin.VSpecified = True
    End Sub
    ''' <summary>
    ''' Uses the CyclicBending and CyclicShear tables with the same bending-then-shear order,
    ''' writing into FatigueCyclic(0). Write calls it only under the fatigue flag.
    ''' </summary>
    Private Sub SetFatigueCyclicBending(ByRef sectionForcesFatigueCyclic As NodeSectionForcesFatigueCyclic, lineNo As Integer, sectionNo As Integer)
        Dim force As New clsSectionForce_bas.structSectionForce_NMV

        'Set cyclic bending
        force = synolorApp.Construction.Fatigue.CyclicBending.force.GetForce(lineNo, sectionNo)
        sectionForcesFatigueCyclic.Mmax.M = force.MEdmax
        sectionForcesFatigueCyclic.Mmax.MSpecified = True
        sectionForcesFatigueCyclic.Mmax.N = force.NEdmax
        sectionForcesFatigueCyclic.Mmax.NSpecified = True
        sectionForcesFatigueCyclic.Mmax.V = force.VEdmax
        sectionForcesFatigueCyclic.Mmax.VSpecified = True
        sectionForcesFatigueCyclic.Mmin.N = force.NEdmin
        sectionForcesFatigueCyclic.Mmin.NSpecified = True
        sectionForcesFatigueCyclic.Mmin.M = force.MEdmin
        sectionForcesFatigueCyclic.Mmin.MSpecified = True
        sectionForcesFatigueCyclic.Mmin.V = force.VEdmin
        sectionForcesFatigueCyclic.Mmin.VSpecified = True

        'Set shear
        force = synolorApp.Construction.Fatigue.CyclicShear.force.GetForce(lineNo, sectionNo)
        ' force now holds the cyclic shear values, mapped max to Vmax and min to Vmin.
        sectionForcesFatigueCyclic.Vmax.M = force.MEdmax
        sectionForcesFatigueCyclic.Vmax.MSpecified = True
        sectionForcesFatigueCyclic.Vmax.N = force.NEdmax
        sectionForcesFatigueCyclic.Vmax.NSpecified = True
        sectionForcesFatigueCyclic.Vmax.V = force.VEdmax
        sectionForcesFatigueCyclic.Vmax.VSpecified = True
        sectionForcesFatigueCyclic.Vmin.N = force.NEdmin
        sectionForcesFatigueCyclic.Vmin.NSpecified = True
        sectionForcesFatigueCyclic.Vmin.M = force.MEdmin
        sectionForcesFatigueCyclic.Vmin.MSpecified = True
        sectionForcesFatigueCyclic.Vmin.V = force.VEdmin
        sectionForcesFatigueCyclic.Vmin.VSpecified = True
    End Sub
    ''' <summary>
    ''' Reads ClassA_Bend into Mmax and Mmin, then ClassA_Shear into Vmax and Vmin. ClassA(0) exists
    ''' only because InitializeNode created it under Classification.SectionForceRead.
    ''' </summary>
    Private Sub SetClassAM(ByRef SectionForcesClassA As NodeSectionForcesClassA, lineNo As Integer, sectionNo As Integer)
        Dim force As New clsSectionForce_bas.structSectionForce_NMV

        'Set class A bending
        force = synolorApp.Construction.Classification.ClassA_Bend.force.GetForce(lineNo, sectionNo)
        SectionForcesClassA.Mmax.M = force.MEdmax
        SectionForcesClassA.Mmax.MSpecified = True
        SectionForcesClassA.Mmax.N = force.NEdmax
        SectionForcesClassA.Mmax.NSpecified = True
        SectionForcesClassA.Mmax.V = force.VEdmax
        SectionForcesClassA.Mmax.VSpecified = True
        SectionForcesClassA.Mmin.N = force.NEdmin
        SectionForcesClassA.Mmin.NSpecified = True
        SectionForcesClassA.Mmin.M = force.MEdmin
        SectionForcesClassA.Mmin.MSpecified = True
        SectionForcesClassA.Mmin.V = force.VEdmin
        SectionForcesClassA.Mmin.VSpecified = True

        'Set class A shear
        force = synolorApp.Construction.Classification.ClassA_Shear.force.GetForce(lineNo, sectionNo)
        ' The shear read overwrites force, so the bending assignments above must stay before it.
        SectionForcesClassA.Vmax.M = force.MEdmax
        SectionForcesClassA.Vmax.MSpecified = True
        SectionForcesClassA.Vmax.N = force.NEdmax
        SectionForcesClassA.Vmax.NSpecified = True
        SectionForcesClassA.Vmax.V = force.VEdmax
        SectionForcesClassA.Vmax.VSpecified = True
        SectionForcesClassA.Vmin.N = force.NEdmin
        SectionForcesClassA.Vmin.NSpecified = True
        SectionForcesClassA.Vmin.M = force.MEdmin
        SectionForcesClassA.Vmin.MSpecified = True
        SectionForcesClassA.Vmin.V = force.VEdmin
        SectionForcesClassA.Vmin.VSpecified = True
    End Sub
    ''' <summary>
    ''' Same as SetClassAM, using the ClassB_Bend and ClassB_Shear tables and writing into
    ''' ClassB(0).
    ''' </summary>
    Private Sub SetClassBM(ByRef SectionForcesClassB As NodeSectionForcesClassB, lineNo As Integer, sectionNo As Integer)
        Dim force As New clsSectionForce_bas.structSectionForce_NMV

        'Set class B bending
        force = synolorApp.Construction.Classification.ClassB_Bend.force.GetForce(lineNo, sectionNo)
        SectionForcesClassB.Mmax.M = force.MEdmax
        SectionForcesClassB.Mmax.MSpecified = True
        SectionForcesClassB.Mmax.N = force.NEdmax
        SectionForcesClassB.Mmax.NSpecified = True
        SectionForcesClassB.Mmax.V = force.VEdmax
        SectionForcesClassB.Mmax.VSpecified = True
        SectionForcesClassB.Mmin.N = force.NEdmin
        SectionForcesClassB.Mmin.NSpecified = True
        SectionForcesClassB.Mmin.M = force.MEdmin
        SectionForcesClassB.Mmin.MSpecified = True
        SectionForcesClassB.Mmin.V = force.VEdmin
        SectionForcesClassB.Mmin.VSpecified = True

        'Set class B shear
        force = synolorApp.Construction.Classification.ClassB_Shear.force.GetForce(lineNo, sectionNo)
        ' From here on, force holds the class B shear values, mapped max to Vmax and min to Vmin.
        SectionForcesClassB.Vmax.M = force.MEdmax
        SectionForcesClassB.Vmax.MSpecified = True
        SectionForcesClassB.Vmax.N = force.NEdmax
        SectionForcesClassB.Vmax.NSpecified = True
        SectionForcesClassB.Vmax.V = force.VEdmax
        SectionForcesClassB.Vmax.VSpecified = True
        SectionForcesClassB.Vmin.N = force.NEdmin
        SectionForcesClassB.Vmin.NSpecified = True
        SectionForcesClassB.Vmin.M = force.MEdmin
        SectionForcesClassB.Vmin.MSpecified = True
        SectionForcesClassB.Vmin.V = force.VEdmin
        SectionForcesClassB.Vmin.VSpecified = True
    End Sub

End Class
