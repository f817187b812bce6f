Option Explicit On
Imports System.IO
''' <summary>
''' Holds the document, input parameters, file info and form state for one session. Dispose releases
''' only Doc.
''' </summary>
Public Class clscaeApp_bas : Implements IDisposable
    Public Doc As clscaeDocument = New clscaeDocument
    Public InputParam As clsInputParam = New clsInputParam
    Public Info As clsInformation = New clsInformation
    Public frm As clsfrm = New clsfrm

Public Sub OpenInputfile()

    Dim dialog As New OpenFileDialog
    With dialog
        If clsfrm.CurrentLanguage = enumLanguage.En Then
            .Filter = "Inputfiles (*.xml)|*.xml|All files (*.*)|*.*"
        Else
            .Filter = "Indatafiler (*.xml)|*.xml|Alla filer (*.*)|*.*"
        End If
        If Info IsNot Nothing Then
            If Info.FilePath IsNot Nothing Then
                ' Strips the last "\"-separated segment and keeps the trailing backslash, e.g.
                ' "C:\proj\a.xml" minus "a.xml" gives "C:\proj\".
                .InitialDirectory = Info.FilePath.Substring(0, Info.FilePath.Length - Info.FilePath.Split("\"c).Reverse()(0).Length)
            End If
        End If
        .FilterIndex = 1
        .RestoreDirectory = True
    End With

    ' Order matters: the file name is set before the file is read, and Info and Construction pull
    ' their values only after the read.
    If dialog.ShowDialog() = DialogResult.OK Then
        Info.FilePath = dialog.FileName
        InputParam.SetIndataFileName(dialog.FileName)
        InputParam.LasIndataFil(True)
        Info.GetIndataParam()
        basSynolorApp.synolorApp.Construction.GetIndataParam()
    End If
End Sub
''' <summary>
''' Loads a file without a dialog, in the same order as OpenInputfile, with the read flag True.
''' </summary>
Public Sub GetInputDataStd(ByVal filePath As String)
Info.FilePath = filePath
    InputParam.SetIndataFileName(filePath)
    InputParam.LasIndataFil(True)
    Info.GetIndataParam()
    basSynolorApp.synolorApp.Construction.GetIndataParam()
End Sub
''' <summary>
''' Unlike GetInputDataStd, this passes False to the read and does not refresh Construction.
''' </summary>
Public Sub GetInputDataSpec(ByVal filePath As String)
Info.FilePath = filePath
    InputParam.SetIndataFileName(filePath)
    InputParam.LasIndataFil(False)
    Info.GetIndataParam()
End Sub
''' <summary>
''' Returns Nothing when the dialog is cancelled.
''' </summary>
Function GetReadFileName(Optional szDialogTitel As String = "Öppna fil",
                         Optional szFilter As String = "Alla filer (*.xml)|*.xml") As String
    'Set new dialog
    Dim dialog As New OpenFileDialog

    'Show the dialog and get result.
    With dialog
        .Filter = szFilter
        .FilterIndex = 1
        .RestoreDirectory = True
    End With
    If dialog.ShowDialog() = DialogResult.OK Then
        Return dialog.FileName
    Else
        Return Nothing
    End If
End Function

''' <summary>
''' SaveEvent fires first so that handlers can push their values before Info.SetIndataParam and the
''' write. Falls back to Save As when omIndataFileOk is False.
''' </summary>
Public Sub SaveInputfile()
    CauseSaveFileEvent()
    Info.SetIndataParam()
        If InputParam.omIndataFileOk Then
            InputParam.SkrivIndataFil()
        Else
            SaveAsInputfile()
        End If
End Sub

    Public Event SaveEvent()
    Public Sub CauseSaveFileEvent()
        RaiseEvent SaveEvent()
    End Sub

    ''' <summary>
    ''' Raises SaveEvent again, so when reached from SaveInputfile the handlers run twice and must
    ''' tolerate that.
    ''' </summary>
    Public Sub SaveAsInputfile(Optional ByVal inDataFilePath As String = Nothing)
        CauseSaveFileEvent()
        Dim dialog As New SaveFileDialog
        ' In VB a string compared with Nothing also matches "", so an empty path leaves
        ' Info.FilePath unchanged.
        If inDataFilePath <> Nothing Then Info.FilePath = inDataFilePath
        With dialog
            .FileName = Info.FilePath
            ' When a folder is known, the dialog opens there with only the bare file name.
            If Info.Path <> Nothing Then
                .InitialDirectory = Info.Path
                .FileName = Info.FileName
            End If
            If clsfrm.CurrentLanguage = enumLanguage.En Then
                .Filter = "Input files (*.xml)|*.xml|All files (*.*)|*.*"
            Else
                .Filter = "Indatafiler (*.xml)|*.xml|Alla filer (*.*)|*.*"
            End If
            .OverwritePrompt = True
            .FilterIndex = 1
            .RestoreDirectory = True
            .DefaultExt = "xml"
            .AddExtension = True
        End With

        If dialog.ShowDialog() = DialogResult.OK Then
            Info.FilePath = dialog.FileName
            Info.SetIndataParam()
            InputParam.SetIndataFileName(Info.FilePath)
            InputParam.SkrivIndataFil()
        End If
    End Sub

''' <summary>
''' The dialog result is not checked. On cancel the dialog's FileName is returned, so callers must
''' treat "" as no choice.
''' </summary>
Function stdfrmFileNameGet(Optional szDialogTitel As String = "Spara fil",
                      Optional szFilter As String = "Alla filer (*.xml)|*.xml") As String
    Dim saveFileDialog1 As New SaveFileDialog
    Try
        With saveFileDialog1
            .Filter = szFilter
            .ShowDialog()
            stdfrmFileNameGet = .FileName
        End With
    Catch ex As Exception
        Dim str As String = "stdfrmFileNameGet" & vbNewLine &
                            ex.Source & vbNewLine &
                            ex.Message
        MsgBox(str, MsgBoxStyle.Critical)
        Return False
    End Try
End Function
''' <summary>
''' Same as stdfrmFileNameGet but with an open dialog. The cancel result is not checked here either.
''' </summary>
Function stdfrmFileNameSet(Optional szDialogTitel As String = "Öppna fil",
                      Optional szFilter As String = "Alla filer (*.xml)|*.xml") As String
    Dim openFileDialog1 As New OpenFileDialog
    Try
        With openFileDialog1
            .Filter = szFilter
            .ShowDialog()
            stdfrmFileNameSet = .FileName
        End With
    Catch ex As Exception
        Dim str As String = "stdfrmFileNameSet" & vbNewLine &
                            ex.Source & vbNewLine &
                            ex.Message
        MsgBox(str, MsgBoxStyle.Critical)
        Return False
    End Try
End Function

''' <summary>
''' Returns Nothing on cancel and asks before overwriting an existing file.
''' </summary>
Function GetFileNameForSave(Optional szDialogTitel As String = "Öppna fil",
                        Optional szFilter As String = "Alla filer (*.xml)|*.xml") As String 'Set new dialog
    Dim dialog As New SaveFileDialog
    'Show the dialog and get result.
    With dialog
        .Filter = szFilter
        .OverwritePrompt = True
        .FilterIndex = 1
        .RestoreDirectory = True
        .DefaultExt = "xml"
        .AddExtension = True
    End With

    If dialog.ShowDialog() = DialogResult.OK Then
        Return dialog.FileName
    Else
        Return Nothing
    End If
End Function
''' <summary>
''' FileName seeds the dialog and receives the choice. On cancel it is left unchanged and the
''' function returns False.
''' </summary>
Function GetFileNameForSave(ByVal szDialogTitel As String, ByRef FileName As String,
                            ByVal DefaultExt As String, ByVal szFilter As String) As Boolean
    'Set new dialog
    Dim dialog As New SaveFileDialog
    'Show the dialog and get result.
    With dialog
        .Filter = szFilter
        .CreatePrompt = True
        .FilterIndex = 1
        .RestoreDirectory = True
        .DefaultExt = DefaultExt
        .AddExtension = True
        .FileName = FileName
    End With

    If dialog.ShowDialog() = DialogResult.OK Then
        FileName = dialog.FileName
        Return True
    Else
        Return False
    End If
End Function
''' <summary>
''' Takes the text after the last dot in the whole path, e.g. "C:\x\a.tar.csv" gives "csv".
''' </summary>
Function GetExtension(ByVal path As String) As String
    If path.Contains(".") = False Then Return Nothing
    Dim parts() As String = path.Split("."c)
    Return parts(parts.Length - 1)
End Function
    ''' <summary>
    ''' With no "\" the whole string comes back. A trailing "\" gives "".
    ''' </summary>
    Function GetFilenameFromPath(ByVal path As String) As String
        Dim parts() As String = path.Split("\"c)
        Return parts(parts.Length - 1)
    End Function
    ''' <summary>
    ''' Keeps the trailing backslash, e.g. "C:\x\a.csv" gives "C:\x\". With no "\" it returns
    ''' Nothing.
    ''' </summary>
    Function GetPathname(ByVal path As String) As String
        'Pick ut pathname from path
        Dim parts() As String = path.Split("\"c)
        Dim szPath As String
        szPath = Nothing
        For i = 0 To parts.Length - 2
            szPath &= parts(i) & "\"
        Next
        Return szPath
    End Function
    ''' <summary>
    ''' Returns full paths. DirectoryInfo.GetFiles throws when the folder does not exist.
    ''' </summary>
    Function GetAllFiles(ByVal path As String, ByVal filespec As String, _
                         Optional ByVal RecurseDirs As Boolean = False) As List(Of String)
        Dim itemList As New List(Of String)
        Dim dirInfo As New DirectoryInfo(path)
        ' Get the files.
        Dim fileNames() As FileInfo
        If RecurseDirs Then
            ' Get all subdirectories.
            fileNames = dirInfo.GetFiles(filespec, SearchOption.AllDirectories)
        Else
            fileNames = dirInfo.GetFiles(filespec, SearchOption.TopDirectoryOnly)
        End If
        For Each Fil In fileNames
            itemList.Add(Fil.FullName)
        Next
        Return itemList
    End Function
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            Doc.Dispose()
        End If
    End Sub

    Public Overloads Sub Dispose() _
    Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
Public Class clscaeDocument
    ''' <summary>
    ''' The report text, one string a row.
    ''' </summary>
    Protected m_Rows As New List(Of String)
    Protected m_bTable As Boolean
    ''' <summary>
    ''' Set by BeginTable and by a new page inside a table; PrintHeading reports it once.
    ''' </summary>
    Protected m_bHeading As Boolean

    ''' <summary>
    ''' True when the open table's column headings are due: at its first row and after a new page.
    ''' </summary>
    Function PrintHeading() As Boolean
        PrintHeading = m_bHeading
        m_bHeading = False
    End Function
    Sub AddRows(ByVal i As Integer)
        For r As Integer = 1 To i
            AddText("")
        Next
    End Sub
    Sub AddText(ByVal sz As String)
        m_Rows.Add(If(sz, ""))
    End Sub
    ''' <summary>
    ''' Writes one row from the format codes, taking the values in turn from Arguments, or from the
    ''' one array passed as its only element. A: text; Iw: integer right-aligned in w columns; Fw.d:
    ''' fixed with d decimals in w columns; nX: n spaces; Tc: go to column c (from 1) and write over
    ''' what is there. A count before A, I or F repeats it (2F7.2 is F7.2,F7.2). Numbers use a
    ''' decimal point in every culture; a number wider than w takes the room it needs.
    ''' </summary>
    Sub AddWrite(ByVal szFormat() As String, ByVal ParamArray Arguments() As Object)
        Dim Values As IList = Arguments
        If Arguments.Length = 1 AndAlso TypeOf Arguments(0) Is Array Then Values = CType(Arguments(0), IList)
        Dim szRow As String = ""
        Dim iPos As Integer = 0
        Dim iValue As Integer = 0
        For Each szCode As String In szFormat
            Dim m = System.Text.RegularExpressions.Regex.Match(szCode, "^(\d*)([AIFXT])(\d*)\.?(\d*)$")
            Dim iCount As Integer = If(m.Groups(1).Value = "", 1, CInt(m.Groups(1).Value))
            Select Case m.Groups(2).Value
                Case "X"
                    iPos += iCount
                Case "T"
                    iPos = CInt(m.Groups(3).Value) - 1
                Case Else
                    For r As Integer = 1 To iCount
                        Dim sz As String
                        If m.Groups(2).Value = "A" Then
                            sz = CStr(Values(iValue))
                        ElseIf m.Groups(2).Value = "I" Then
                            sz = Format_Heltal(CInt(Values(iValue)), CInt(m.Groups(3).Value))
                        Else
                            sz = Format_Flyttal(CSng(Values(iValue)), CInt(m.Groups(3).Value), CInt(m.Groups(4).Value))
                        End If
                        iValue += 1
                        szRow = szRow.PadRight(iPos)
                        szRow = szRow.Substring(0, iPos) & sz & If(szRow.Length > iPos + sz.Length, szRow.Substring(iPos + sz.Length), "")
                        iPos += sz.Length
                    Next
            End Select
        Next
        AddText(szRow)
    End Sub
    ''' <summary>
    ''' A heading: the text on a row, underlined.
    ''' </summary>
    Sub AddRub(ByVal sz As String)
        AddText(sz)
        AddText(New String("="c, Len(sz)))
    End Sub
    ''' <summary>
    ''' Starts a table: its column headings are due at its first row.
    ''' </summary>
    Sub BeginTable(Optional ByVal i As Integer = 0)
        m_bTable = True
        m_bHeading = True
    End Sub
    Sub EndTable()
        m_bTable = False
        m_bHeading = False
    End Sub
    ''' <summary>
    ''' iTal right-aligned in w columns, e.g. 12 in 6 gives "    12".
    ''' </summary>
    Function Format_Heltal(ByVal iTal As Integer, ByVal w As Integer) As String
        Return iTal.ToString(Globalization.CultureInfo.InvariantCulture).PadLeft(w)
    End Function
    ''' <summary>
    ''' iTal with d decimals and a decimal point, right-aligned in w columns, e.g. -12.34 with w 9, d 1
    ''' gives "    -12.3".
    ''' </summary>
    Function Format_Flyttal(ByVal iTal As Single, ByVal w As Integer, ByVal d As Integer) As String
        Return iTal.ToString("F" & d, Globalization.CultureInfo.InvariantCulture).PadLeft(w)
    End Function

    Function Dispose() As Boolean
        Return True
    End Function
End Class
