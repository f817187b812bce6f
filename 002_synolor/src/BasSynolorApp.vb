''' <summary>
''' Starts the program by creating and initialising the shared application object, then choosing a
''' start-up path from the command line. With no argument it shows the main form at once. With one,
''' it stores the first argument as the file name, shows a section-force dialog first and tells the
''' form whether a file name remains. The other fields are shared limits and switches.
''' </summary>
Public Module basSynolorApp

    Public synolorApp As clscaeApp
    Public frm As frmMain
    Public Const MXLinjer As Integer = 50
    Public Const MXSNIT As Integer = 500
    Public max_kraft As Single = 999999
    ''' <summary>
    ''' Module fields are initialised in declaration order, so this starts at -999999; placed above
    ''' max_kraft it would start at 0.
    ''' </summary>
    Public min_kraft As Single = -max_kraft
    Public MaxAntalSnitt As Integer = MXSNIT
    ''' <summary>
    ''' CInt(500 * 1.5) gives 750.
    ''' </summary>
    Public MaxAntalAsSnitt As Integer = CInt(MaxAntalSnitt * 1.5)
    Public MaxAntalLinjer As Integer = MXLinjer
    Public bOptionLinjer As Boolean = True
    Public bOptionKlassning As Boolean = False

    Sub main()
        Dim brigadeFileName As String = Nothing
        synolorApp = New clscaeApp
        synolorApp.Construction.Initiera()
        For Each str As String In My.Application.CommandLineArgs
            brigadeFileName = str
            Exit For
        Next
        ' Comparing a String with Nothing also matches an empty string, so an empty argument takes
        ' this path too.
        If brigadeFileName = Nothing Then
            ' ====================================================================================================================================================
            ' ==== Konstruktionsprogram ====
            Application.EnableVisualStyles()
            frm = New frmMain

            synolorApp.Construction.Language.ChangeLanguage(frm, "en")
            synolorApp.Construction.SetLanguage()
            frm.ShowDialog()
        Else
            ' ====================================================================================================================================================
            ' ==== Externt program BRIGADE ===
            synolorApp.Construction.ReadBrigadeFile.FileName = brigadeFileName
            frm = New frmMain

            synolorApp.Construction.Language.ChangeLanguage(frm, "en")
            synolorApp.Construction.SetLanguage()
            dlgLasSnittkrafter.Left = 150
            dlgLasSnittkrafter.Top = 150
            dlgLasSnittkrafter.Text = "BRIGADE chose sectionforces and input data"
            dlgLasSnittkrafter.ShowDialog()
            ' True only while FileName is still non-empty after the dialog closes.
            frm.ReadSectionForces = (synolorApp.Construction.ReadBrigadeFile.FileName <> Nothing)
            frm.ShowDialog()
        End If
    End Sub

End Module
