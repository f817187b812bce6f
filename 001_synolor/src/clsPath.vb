' Keeps cross-section geometry in memory, keyed by a line and section pair. It fills that store
' from a semicolon-separated file, or writes a sample file with the same layout. Reading clears
' all stored data first, turns each data row into zero-based indexes and scaled values, and saves
' it through DataAccess into the private save. Saving a new pair also records the section in
' CountList, and the first section of a line adds the line to the shared clsLines.Lines list, so
' clear resets all three together.
Option Explicit On

Public Class clsPath

        Protected Structure SectionKey
            Dim Line As Integer
            Dim Section As Integer
        End Structure

        Protected Structure TvarsnittBufferValue
            Dim Node As String
            Dim scrd As Single
            Dim scrd2 As Single
            Dim hok As Single
            Dim huk As Single
            Dim bw As Single
            Dim Nexc As Single
            Dim Support As Boolean
        End Structure

    ''' <summary>
    ''' Lista holds one value per line and section pair. CountList maps each line to the section
    ''' index of the last new pair saved for it, which Count turns into a count.
    ''' </summary>
    Protected Lista As New Dictionary(Of SectionKey, TvarsnittBufferValue)
    Protected CountList As New Dictionary(Of Integer, Integer)

    Private ColName As New List(Of String) From {
        "line",
        "section",
        "xcoord",
        "htop",
        "hbot",
        "bw",
        "NEdexc",
        "support"}

    ''' <summary>
    ''' Members are used as indexes into ColName, so their order must match that list; reordering
    ''' either one shifts every column name.
    ''' </summary>
    Private Enum enumGeometri
        line
        section
        xcoord
        htop
        hbot
        ebw
        NEdexc
        support
    End Enum

    Public Sub New()
    End Sub

    Public Sub clear()
        Lista.Clear()
        CountList.Clear()
        ' clsLines.Lines gets an entry only when save first meets a line, so it is cleared
        ' together with CountList to keep one entry per line.
        clsLines.Lines.Clear()

    End Sub

    Public Function Count(line As Integer) As Integer
        Dim ct As Integer
        ' With sections 0, 1 and 2 saved in that order, CountList holds 2 and this returns 3. A
        ' line never saved is not in CountList, and Item throws KeyNotFoundException.
        ct = CountList.Item(line) + 1
        Return ct
        End Function

    ''' <summary>
    ''' The section's coordinate along the line, 0 when the section is missing.
    ''' </summary>
    Public Function GetScrd(iLine As Integer, iSection As Integer) As Single
        Return Value(iLine, iSection).scrd
    End Function
    ''' <summary>
    ''' A section's buffered values, all zero when it is missing.
    ''' </summary>
    Private Function Value(line As Integer, section As Integer) As TvarsnittBufferValue
        Dim key As SectionKey
        key.Line = line
        key.Section = section
        ' TryGetValue leaves Value at its default on a miss, so a missing pair gives a Node of
        ' Nothing and zero numbers.
        Value = Nothing
        Lista.TryGetValue(key, Value)
    End Function


    Public Function DataAccess(ByRef Line As Integer, ByRef Section As Integer, ByRef node As String, ByRef scrd As Single, ByRef hok As Single, ByRef huk As Single, ByRef bw As Single, ByRef Nexc As Single, ByRef Support As Boolean, ByRef COMND As String)
        Dim key As SectionKey

        key = Nothing
        key.Line = Line
        key.Section = Section

        ' Command names match case-sensitively. Any other command returns False without touching
        ' the dictionary. Line and Section are not changed although they are passed ByRef.
        If COMND = "LOAD" Then Return load(key, node, scrd, hok, huk, bw, Nexc, Support)
        If COMND = "SAVE" Then Return save(key, node, scrd, hok, huk, bw, Nexc, Support)
        Return False

    End Function

    Private Function load(key As SectionKey, ByRef node As String, ByRef scrd As Single, ByRef hok As Single, ByRef huk As Single, ByRef bw As Single, ByRef Nexc As Single, ByRef Support As Boolean)
        Dim v As TvarsnittBufferValue
        ' On a miss the ByRef outputs keep whatever the caller passed in, so the False return is
        ' the only sign that nothing was loaded.
        If Lista.ContainsKey(key) Then
            v = Lista.Item(key)
            node = v.Node
            scrd = v.scrd
            hok = v.hok
            huk = v.huk
            bw = v.bw
            Nexc = v.Nexc
            Support = v.Support
            Return True
        Else
            Return False
        End If

    End Function
    Private Function save(key As SectionKey, ByRef node As String, ByRef scrd As Single, ByRef hok As Single, ByRef huk As Single, ByRef bw As Single, ByRef Nexc As Single, ByRef Support As Boolean)
        Dim v As TvarsnittBufferValue

        v.Node = node
        v.scrd = scrd
        v.hok = hok
        v.huk = huk
        v.bw = bw
        v.Nexc = Nexc
        v.Support = Support

        save(key, v)
        Return True
    End Function

    Private Sub save(key As SectionKey, values As TvarsnittBufferValue)
        ' Overwriting an existing pair leaves CountList and clsLines.Lines as they are; only a new
        ' pair updates them.
        If Lista.ContainsKey(key) Then
            Lista.Item(key) = values
        Else
            Lista.Add(key, values)
            If CountList.ContainsKey(key.Line) Then
                ' Stores the newest section index rather than the largest, so Count matches the
                ' number of sections only when sections arrive in ascending order.
                CountList.Item(key.Line) = key.Section
            Else
                CountList.Add(key.Line, key.Section)
                clsLines.Lines.Add(key.Line)
            End If
        End If
    End Sub


    Public Function GetNode(Line As Integer, Section As Integer) As String
        Dim v As TvarsnittBufferValue
        Dim key As SectionKey
        key = Nothing
        key.Line = Line
        key.Section = Section
        If Lista.ContainsKey(key) Then
            v = Lista.Item(key)
            Return v.Node
        Else
            ' For a missing pair the Integer 0 is converted to the string "0", unlike Value, which
            ' gives Nothing.
            Return 0
        End If

    End Function

    Public Sub MkTemplate(szFilePath As String)
        Dim myXmlFile As New clsFileXMLBuffert
        Dim myColHead As String = Nothing
        Dim myComDis As String
        Dim myRowdistance As String

        ' Shared htop, hbot, bw and NEdexc values written with comma decimals. Once parsed, the
        ' reader divides them by 1000, so 1200,0 becomes 1.2 and -600,0 becomes -0.6.
        myComDis = "1200,0;1200,0;3000,0;-600,0"
        myRowdistance = Nothing

        myXmlFile.FilePath = szFilePath

        For Each szColName As String In ColName
            ' Builds the header from ColName in list order, each name followed by a semicolon.
            ' Using += on the initial Nothing starts from an empty string.
            myColHead += szColName & ";"

        Next
        myXmlFile.AdRow(myColHead)

        myRowdistance = "1;1;0,0;" & myComDis & ";J;"
        myXmlFile.AdRow(myRowdistance)
        myRowdistance = "1;2;1,5;" & myComDis & ";N;"
        myXmlFile.AdRow(myRowdistance)
        myRowdistance = "1;3;2,5;" & myComDis & ";N;"
        myXmlFile.AdRow(myRowdistance)

        myXmlFile.WriteFile()

    End Sub

    Public Sub GetValuesFromCsvFile(szFilePath As String)
        Dim myFile As New clsFileXMLBuffert
        Dim myRowValues As New clsReadCsvValues
        Dim sectionFilter As New List(Of Integer)
        Dim iLine As Integer
        Dim iSection As Integer
        Dim Node As String = Nothing
        Dim Scrd As Single
        Dim hok, huk, bw As Single
        Dim Support As Boolean
        Dim Nexc As Single
        Dim TmpRad As String = Nothing

        ' Registers the eight column names at positions 0 to 7 in ColName order, before Init reads
        ' the header row.
        myRowValues.Cols = 8

        myRowValues.Col = 0
        myRowValues.ColName = ColName(enumGeometri.line)
        myRowValues.Col = 1
        myRowValues.ColName = ColName(enumGeometri.section)
        myRowValues.Col = 2
        myRowValues.ColName = ColName(enumGeometri.xcoord)
        myRowValues.Col = 3
        myRowValues.ColName = ColName(enumGeometri.htop)
        myRowValues.Col = 4
        myRowValues.ColName = ColName(enumGeometri.hbot)
        myRowValues.Col = 5
        myRowValues.ColName = ColName(enumGeometri.ebw)
        myRowValues.Col = 6
        myRowValues.ColName = ColName(enumGeometri.NEdexc)
        myRowValues.Col = 7
        myRowValues.ColName = ColName(enumGeometri.support)

        myFile.FilePath = szFilePath
        myFile.ReadFile()
        myFile.Reset()

        Dim ifirstrow As Short = -1

        ' Old data is dropped before the first row, so a read replaces everything rather than
        ' merging.
        clear()
        While myFile.GetRow(TmpRad)
            TmpRad = RTrim(TmpRad)
            ' The first row is taken as the header and handed to Init; every later row is data.
            If ifirstrow = -1 Then
                myRowValues.Init(TmpRad)
                ifirstrow = 0
            Else
                myRowValues.ValuesFromCsvString(TmpRad)
                iLine = myRowValues.GetColValue(enumGeometri.line) - 1
                iSection = myRowValues.GetColValue(enumGeometri.section) - 1
                Scrd = myRowValues.GetColValue(enumGeometri.xcoord)
                hok = myRowValues.GetColValue(enumGeometri.htop) / 1000
                huk = myRowValues.GetColValue(enumGeometri.hbot) / 1000
                bw = myRowValues.GetColValue(enumGeometri.ebw) / 1000
                Nexc = myRowValues.GetColValue(enumGeometri.NEdexc) / 1000
                ' Only the exact value J marks a support; N or anything else gives False.
                Support = (myRowValues.GetColValue(enumGeometri.support) = "J")
                ' Node is the zero-based section padded to two digits, so section index 2 gives
                ' "02".
                Node = iSection.ToString("#00")
                ' An eccentricity under 0.001 after scaling, that is under 1 in the file, is
                ' replaced by minus half the top height. For example, htop 1200 gives hok 1.2 and
                ' Nexc -0.6.
                If Math.Abs(Nexc) < 0.001 Then
                    Nexc = -hok / 2
                End If
                Me.DataAccess(iLine, iSection, Node, Scrd, hok, huk, bw, Nexc, Support, "SAVE")

            End If
        End While

    End Sub

End Class
