' Keeps the project name and folder, stores both in the user settings, and runs every section
' reader over the files named from them. Read starts a new log, has each reader read its CSV in
' turn, then has BrigadeReader write the XML named from project, date and time. MkTemplate has the
' same readers write templates under the fixed name "Template". The project and folder are shared,
' so every instance sees the same values.
Imports System.IO

Public Class clsImport
    Public Shared mProject As String = "SectionForce"
    Private Shared mFilePath As String = Nothing
    Property FilePath() As String
        Get
            Return mFilePath
        End Get
        Set(ByVal value As String)
            mFilePath = value
            ' Every assignment through this property saves project and folder; SetFilePath sets
            ' the field directly and saves nothing.
            SetSettings()
        End Set
    End Property
    Public Sub SetFilePath(ByVal sz As String)
        Try
            If sz <> Nothing Then
                ' Text with a dot is taken as a file: the project is its name up to the first "_",
                ' the folder its directory, so "Bro_ULS.csv" gives project "Bro".
                If sz.Contains(".") Then
                    Dim path As FileInfo = My.Computer.FileSystem.GetFileInfo(sz)
                    ' With no "_" in the name, IndexOf gives -1 and Left throws before folder and
                    ' project change. The catch shows a message.
                    mProject = Left(path.Name, path.Name.IndexOf("_"))
                    mFilePath = path.DirectoryName
                Else
                    ' Text without a dot is taken as a folder; the project is kept, or becomes
                    ' "Template" when none is set.
                    mFilePath = sz
                    If mProject = Nothing Then mProject = "Template"
                End If
            End If
        Catch ex As Exception
            Dim str As String = ex.Source & vbNewLine & ex.Message
            MsgBox(str, MsgBoxStyle.Critical, Application.ProductName & " : SetFilePath")
        End Try
    End Sub
    Public Reportstd As New clsReportstd
    Public Geometry As New clsGeometry

    Public BrigadeReader As New clsBrigadeReader

    Public ULSBending As New clsReadCsvFile(clsSectionForce_bas.enumType.ULSBending)
    Public ULSShear As New clsReadCsvFileShear(clsSectionShearForce_bas.enumType.ULSShear)
    Public SLSCrackWidth As New clsReadCsvFile(clsSectionForce_bas.enumType.SLSCrackWidth)
    Public SLSCrackControl As New clsReadCsvFile(clsSectionForce_bas.enumType.SLSCrackControl)
    Public Fatigue As New clsFatigue
    Public Classification As New clsClassification

    Public Sub New()
        ' Loads the saved project and folder, and setting FilePath there saves them straight back.
        GetSettings()
    End Sub

    Public Shared Function FileLeeding() As String
        Return clsImport.mProject
    End Function
    Public Property Project As String
        Get
            Return clsImport.mProject
        End Get
        Set(ByVal value As String)
            clsImport.mProject = value
        End Set
    End Property

    '======================================================================
    '====================== DELLER =========================
    Public Function FilNamelog() As String
        ' With project P the log is "<folder>\P_log.txt".
        Return mFilePath & "\" & clsImport.FileLeeding & "_log.txt"
    End Function
    Public Function FilePathRead() As String
        Return mFilePath & "\" & clsImport.FileLeeding
    End Function
    Public Sub Read()
        Try
            ' False overwrites the log so each run starts it new; Geometry then appends to it.
            My.Computer.FileSystem.WriteAllText(FilNamelog, "cbdMerge csv-files merge to " & DestFileName() & vbNewLine, False)
            Geometry.ReadCsv(FilePathRead, FilNamelog)
            ULSBending.ReadCsv(FilePathRead, FilNamelog)
            ULSShear.ReadCsv(FilePathRead, FilNamelog)
            SLSCrackWidth.ReadCsv(FilePathRead, FilNamelog)
            SLSCrackControl.ReadCsv(FilePathRead, FilNamelog)
            Fatigue.ReadCsv(FilePathRead, FilNamelog)
            Classification.ReadCsv(FilePathRead, FilNamelog)

            ' Written last. An exception from any earlier reader jumps to the catch, so no XML is
            ' written.
            BrigadeReader.Write(DestFileName())
        Catch ex As Exception
            Dim str As String = ex.Source & vbNewLine & ex.Message
            MsgBox(str, MsgBoxStyle.Critical, Application.ProductName & " : Read")
        End Try
    End Sub
    Public Shared Function DestFileName() As String
        ' Colons are dropped and four characters kept, e.g. "10:20:30" gives "1020"; dashes are
        ' dropped from Datum.
        Dim szTid As String = Left(basSynolorApp.synolorApp.Info.Tid.Replace(":", ""), 4)
        Dim szDatum As String = basSynolorApp.synolorApp.Info.Datum.Replace("-", "")
        Return mFilePath & "\" & clsImport.FileLeeding & "_" & szDatum & "_" & szTid & ".xml"
    End Function
    Public Shared Function GetFileName(ByVal sz) As String
        ' InStrRev gives the 1-based position of the last backslash, so "a\b.csv" keeps 7 - 2 = 5
        ' characters, "b.csv"; with no backslash it gives 0 and the whole text is kept.
        Return Right(sz, sz.length - InStrRev(sz, "\"))
    End Function
    Public Shared Function GetFilePath() As String
        Return mFilePath
    End Function
    Public Shared Function SearchString() As String
        ' E.g. project P gives "P*.csv".
        Return clsImport.FileLeeding() & "*.csv"
    End Function
    Public Sub MkTemplate()
        ' Templates always use the name "Template", whatever the project is.
        Dim sz As String = mFilePath & "\" & "Template"
        Geometry.MkTemplate(sz)
        ULSBending.MkTemplate(sz)
        ULSShear.MkTemplate(sz)
        SLSCrackWidth.MkTemplate(sz)
        SLSCrackControl.MkTemplate(sz)
        Fatigue.MkTemplate(sz)
        Classification.MkTemplate(sz)
    End Sub
    Public Sub GetIndataParam()
    End Sub
    Public Sub SetIndataParam()
    End Sub
    '======================================================================
    Private Sub GetSettings()
        If My.Settings.Project <> Nothing Then
            ' Project must be set before FilePath: the FilePath setter saves the current project,
            ' so the other order would save over the stored project before it is read.
            Project = My.Settings.Project
            FilePath = My.Settings.FilePath
        End If
    End Sub
    Private Sub SetSettings()
        My.Settings.Project = Project
        My.Settings.FilePath = FilePath
        My.Settings.Save()
    End Sub


End Class
