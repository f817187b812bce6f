Public Class clsfrm
    Public Shared bWindowsform As Boolean
    ''' <summary>
    ''' Sv until the program sets its language.
    ''' </summary>
    Public Shared Language As enumLanguage = enumLanguage.Sv

    Public Shared Function CurrentLanguage() As enumLanguage
        Return Language
    End Function
End Class
