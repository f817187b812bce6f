Partial Public Class clsfrm
    ''' <summary>
    ''' The texts of a dialog's forward and back buttons in the current language.
    ''' </summary>
    Public Sub SetOkAndBackaButton(OkButton As Button, BackaButton As Button, ThirdButton As Button)
        If CurrentLanguage() = enumLanguage.Sv Then
            OkButton.Text = "Nästa"
            BackaButton.Text = "Backa"
        Else
            OkButton.Text = "Next"
            BackaButton.Text = "Back"
        End If
        If ThirdButton IsNot Nothing Then ThirdButton.Visible = False
    End Sub
End Class
