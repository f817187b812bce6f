''' <summary>
''' Reads eight columns per row: line, section, then minimum and maximum N, M and V.
''' </summary>
Public Class clsSectionForce
    Inherits clsSectionForce_bas

    ''' <summary>
    ''' Looked up by enum value, so this order must match enumSectionfore.
    ''' </summary>
    Private ColName As New List(Of String) From {
        "line",
        "section",
        "NEd_min",
        "MEd_min",
        "VEd_min",
        "NEd_max",
        "MEd_max",
        "VEd_max"}

    ''' <summary>
    ''' Each member's value is the zero-based index of its column, used both to look up ColName and
    ''' to ask GetColValue for that column.
    ''' </summary>
    Enum enumSectionfore
        line
        section
        NEd_min
        MEd_min
        VEd_min
        NEd_max
        MEd_max
        VEd_max
    End Enum
    Sub New(e As enumType)
        MyBase.New(e)
    End Sub

    Public Sub MkTemplate(szFilePath As String)
        Dim myXmlFile As New clsFileXMLBuffert
        Dim myColHead As String = Nothing
        Dim myComDis As String
        Dim myRowdistance As String

        ' Six force values with decimal commas, matching the columns NEd_min to VEd_max.
        myComDis = "-10,0;20,0;30,0;40,0;50,0;60,0"
        myRowdistance = Nothing

        myXmlFile.FilePath = szFilePath

        ' Concatenating onto Nothing acts as onto an empty string, so the header becomes
        ' "line;section;NEd_min;...;VEd_max;" with a trailing semicolon.
        For Each szColName As String In ColName
            myColHead += szColName & ";"

        Next
        myXmlFile.AdRow(myColHead)

        ' Line and section come first, then the six forces, giving eight fields in the same order
        ' as the header.
        myRowdistance = "1;1;" & myComDis
        myXmlFile.AdRow(myRowdistance)
        myRowdistance = "1;2;" & myComDis
        myXmlFile.AdRow(myRowdistance)

        myXmlFile.WriteFile()

    End Sub
    ''' <summary>
    ''' The first row read is taken as the header and each later row as data, which is passed to
    ''' AddMax under its zero-based line and section.
    ''' </summary>
    Public Overrides Sub GetValuesFromCsvFile(szFilePath As String)
        Dim myFile As New clsFileXMLBuffert
        Dim myRowValues As New clsReadCsvValues
        Dim sectionValues As New List(Of structSectionForce_NMV)
        Dim myStucturedSectionForce As structSectionForce_NMV
        Dim iLine As Integer
        Dim iSection As Integer
        Dim TmpRad As String = Nothing

        ' Must equal the number of Col/ColName pairs set below.
        myRowValues.Cols = 8

        ' Each Col assignment is followed by the ColName for that index, pairing column positions
        ' 0 to 7 with their header names.
        myRowValues.Col = 0
        myRowValues.ColName = ColName(enumSectionfore.line)
        myRowValues.Col = 1
        myRowValues.ColName = ColName(enumSectionfore.section)
        myRowValues.Col = 2
        myRowValues.ColName = ColName(enumSectionfore.NEd_min)
        myRowValues.Col = 3
        myRowValues.ColName = ColName(enumSectionfore.MEd_min)
        myRowValues.Col = 4
        myRowValues.ColName = ColName(enumSectionfore.VEd_min)
        myRowValues.Col = 5
        myRowValues.ColName = ColName(enumSectionfore.NEd_max)
        myRowValues.Col = 6
        myRowValues.ColName = ColName(enumSectionfore.MEd_max)
        myRowValues.Col = 7
        myRowValues.ColName = ColName(enumSectionfore.VEd_max)

        myFile.FilePath = szFilePath
        myFile.ReadFile()
        myFile.Reset()

        ' The value -1 marks that the header has not yet been read; after that it counts data
        ' rows.
        Dim ifirstrow As Integer = -1

        ' Runs once before the first row, so values from an earlier call are not mixed with this
        ' file's rows.
        Clear()
        While myFile.GetRow(TmpRad)
            TmpRad = RTrim(TmpRad)
            If ifirstrow = -1 Then
                myRowValues.Init(TmpRad)
                ifirstrow = 0
            Else
                ' The list is reused, so it is emptied each row and AddMax receives only this
                ' row's values.
                sectionValues.Clear()
                myRowValues.ValuesFromCsvString(TmpRad)
                ' The file numbers lines and sections from 1, so both are shifted to zero-based
                ' indexes; the template row "1;2;..." gives iLine 0 and iSection 1.
                iLine = myRowValues.GetColValue(enumSectionfore.line) - 1
                iSection = myRowValues.GetColValue(enumSectionfore.section) - 1
                myStucturedSectionForce.NEdmin = myRowValues.GetColValue(enumSectionfore.NEd_min)
                myStucturedSectionForce.MEdmin = myRowValues.GetColValue(enumSectionfore.MEd_min)
                myStucturedSectionForce.VEdmin = myRowValues.GetColValue(enumSectionfore.VEd_min)
                myStucturedSectionForce.NEdmax = myRowValues.GetColValue(enumSectionfore.NEd_max)
                myStucturedSectionForce.MEdmax = myRowValues.GetColValue(enumSectionfore.MEd_max)
                myStucturedSectionForce.VEdmax = myRowValues.GetColValue(enumSectionfore.VEd_max)
                sectionValues.Add(myStucturedSectionForce)
                AddMax(iLine, iSection, sectionValues)
                ifirstrow = ifirstrow + 1
            End If
        End While
    End Sub

End Class
