''' <summary>
''' Reads per-section shear design forces from a semicolon-separated file: the minimum and maximum
''' of NEd, MEd, VEd and VpEd. Each row is passed to the base class's AddMax, and the class can also
''' write a sample file with the same header. Column names come from ColName indexed by
''' enumSectionforeShear, so the two must stay in the same order. Line and section numbers in the
''' file start at 1 and are passed on zero-based, while force values are passed on unscaled.
''' </summary>
Public Class clsSectionShearForce
    Inherits clsSectionShearForce_bas

    Private ColName As New List(Of String) From {
        "line",
        "section",
        "NEd_min",
        "MEd_min",
        "VEd_min",
        "VpEd_min",
        "NEd_max",
        "MEd_max",
        "VEd_max",
        "VpEd_max"}

    ''' <summary>
    ''' Order must match ColName, because each member's value is both a column position and an index
    ''' into that list.
    ''' </summary>
    Enum enumSectionforeShear
        line
        section
        NEd_min
        MEd_min
        VEd_min
        VpEd_min
        NEd_max
        MEd_max
        VEd_max
        VpEd_max
    End Enum
    Sub New(e As enumType)
        MyBase.New(e)
    End Sub

    Public Sub MkTemplate(szFilePath As String)
        Dim myXmlFile As New clsFileXMLBuffert
        Dim myColHead As String = Nothing
        Dim myComDis As String
        Dim myRowdistance As String

        ' Eight sample force values for the min and max columns. The trailing semicolon makes each
        ' row end with a separator, like the header.
        myComDis = "-10,0;20,0;30,0;40,0;50,0;60,0;70,0;80,0;"
        myRowdistance = Nothing

        myXmlFile.FilePath = szFilePath

        For Each szColName As String In ColName
            myColHead += szColName & ";"

        Next
        myXmlFile.AdRow(myColHead)

        myRowdistance = "1;1;" & myComDis
        myXmlFile.AdRow(myRowdistance)
        myRowdistance = "1;2;" & myComDis
        myXmlFile.AdRow(myRowdistance)

        myXmlFile.WriteFile()

    End Sub
    Public Overrides Sub GetValuesFromCsvFile(szFilePath As String)
        Dim myFile As New clsFileXMLBuffert
        Dim myRowValues As New clsReadCsvValues
        Dim sectionValues As New List(Of structSectionForce_NMVV)
        Dim myStucturedSectionForce As structSectionForce_NMVV
        Dim iLine As Integer
        Dim iSection As Integer
        Dim TmpRad As String = ""

        ' Ten columns are registered at positions 0 to 9 before Init reads the header.
        myRowValues.Cols = 10

        myRowValues.Col = 0
        myRowValues.ColName = ColName(enumSectionforeShear.line)
        myRowValues.Col = 1
        myRowValues.ColName = ColName(enumSectionforeShear.section)
        myRowValues.Col = 2
        myRowValues.ColName = ColName(enumSectionforeShear.NEd_min)
        myRowValues.Col = 3
        myRowValues.ColName = ColName(enumSectionforeShear.MEd_min)
        myRowValues.Col = 4
        myRowValues.ColName = ColName(enumSectionforeShear.VEd_min)
        myRowValues.Col = 5
        myRowValues.ColName = ColName(enumSectionforeShear.VpEd_min)
        myRowValues.Col = 6
        myRowValues.ColName = ColName(enumSectionforeShear.NEd_max)
        myRowValues.Col = 7
        myRowValues.ColName = ColName(enumSectionforeShear.MEd_max)
        myRowValues.Col = 8
        myRowValues.ColName = ColName(enumSectionforeShear.VEd_max)
        myRowValues.Col = 9
        myRowValues.ColName = ColName(enumSectionforeShear.VpEd_max)

        myFile.FilePath = szFilePath
        myFile.ReadFile()
        myFile.Reset()

        Dim ifirstrow As Short = -1

        Clear()
        While myFile.GetRow(TmpRad)
            TmpRad = RTrim(TmpRad)
            ' The first row is the header; each later row describes one section.
            If ifirstrow = -1 Then
                myRowValues.Init(TmpRad)
                ifirstrow = 0
            Else
                ' The list is emptied for each row, so AddMax receives exactly one entry per call.
                ' The struct is reused, but every field is overwritten before it is added.
                sectionValues.Clear()
                myRowValues.ValuesFromCsvString(TmpRad)
                iLine = myRowValues.GetColValue(enumSectionforeShear.line) - 1
                iSection = myRowValues.GetColValue(enumSectionforeShear.section) - 1
                myStucturedSectionForce.NEdmin = myRowValues.GetColValue(enumSectionforeShear.NEd_min)
                myStucturedSectionForce.MEdmin = myRowValues.GetColValue(enumSectionforeShear.MEd_min)
                myStucturedSectionForce.VEdmin = myRowValues.GetColValue(enumSectionforeShear.VEd_min)
                myStucturedSectionForce.VpEdmin = myRowValues.GetColValue(enumSectionforeShear.VpEd_min)
                myStucturedSectionForce.NEdmax = myRowValues.GetColValue(enumSectionforeShear.NEd_max)
                myStucturedSectionForce.MEdmax = myRowValues.GetColValue(enumSectionforeShear.MEd_max)
                myStucturedSectionForce.VEdmax = myRowValues.GetColValue(enumSectionforeShear.VEd_max)
                myStucturedSectionForce.VpEdmax = myRowValues.GetColValue(enumSectionforeShear.VpEd_max)

                sectionValues.Add(myStucturedSectionForce)
                AddMax(iLine, iSection, sectionValues)
                ifirstrow = ifirstrow + 1
            End If
        End While
    End Sub

End Class
