Public Class clsLanguage
    ''' <summary>
    ''' Sets the culture and lays out frm and its controls from the form's resources for it.
    ''' </summary>
    Public Sub ChangeLanguage(frm As Form, language As String)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(language)
        If frm.GetType().Assembly.GetManifestResourceInfo(frm.GetType().FullName & ".resources") Is Nothing Then Return
        Dim resources As New ComponentModel.ComponentResourceManager(frm.GetType())
        resources.ApplyResources(frm, "$this")
        ApplyResources(resources, frm.Controls)
    End Sub
    Private Sub ApplyResources(resources As ComponentModel.ComponentResourceManager, controls As Control.ControlCollection)
        For Each c As Control In controls
            resources.ApplyResources(c, c.Name)
            ApplyResources(resources, c.Controls)
        Next
    End Sub
End Class
