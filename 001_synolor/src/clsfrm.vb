Public Class clsfrm
    Public Shared bWindowsform As Boolean

    ''' <summary>
    ''' Always returns Sv, so the dialogs show the Swedish filters.
    ''' </summary>
    Public Shared Function CurrentLanguage() As enumLanguage
        Return enumLanguage.Sv
    End Function
End Class
