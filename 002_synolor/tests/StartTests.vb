''' <summary>
''' Repeats the program's startup up to showing the window, with a fresh application object and
''' English text, so each test starts from new shared state. It also checks that the window opens
''' titled synolor in English.
''' </summary>
<Collection("synolor")>
Public Class StartTests

    ''' <summary>
    ''' The start of basSynolorApp.main, up to the window.
    ''' </summary>
    Friend Shared Function Start() As frmMain
        synolorApp = New clscaeApp
        synolorApp.Construction.Initiera()
        ' frm is replaced along with synolorApp, so a window from an earlier test is not reused.
        frm = New frmMain
        synolorApp.Construction.Language.ChangeLanguage(frm, "en")
        synolorApp.Construction.SetLanguage()
        Return frm
    End Function

    <Fact>
    Sub Start_without_argument_opens_the_design_window()
        Using f = Start()
            f.Show()
            Assert.True(f.Visible)
            Assert.Equal("synolor", f.Text)
            Assert.Equal(enumLanguage.En, clsfrm.CurrentLanguage())
        End Using
    End Sub
End Class
