Public Class clsInformation
    Public Property FilePath As String

    ''' <summary>
    ''' Folder part of FilePath.
    ''' </summary>
    Public ReadOnly Property Path As String
        Get
            If FilePath = Nothing Then Return Nothing
            Return IO.Path.GetDirectoryName(FilePath)
        End Get
    End Property
    Public ReadOnly Property FileName As String
        Get
            If FilePath = Nothing Then Return Nothing
            Return IO.Path.GetFileName(FilePath)
        End Get
    End Property
    ''' <summary>
    ''' The time of the call, "09:05:30".
    ''' </summary>
    Public ReadOnly Property Tid As String
        Get
            Return Now.ToString("HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End Get
    End Property
    ''' <summary>
    ''' The date of the call, "2026-12-15".
    ''' </summary>
    Public ReadOnly Property Datum As String
        Get
            Return Now.ToString("yyyy-MM-dd")
        End Get
    End Property

    ''' <summary>
    ''' Takes the project data from the input values (eId_* members) of the program that has them.
    ''' </summary>
    Public Sub GetIndataParam()
        GetIndataParamId()
    End Sub
    ''' <summary>
    ''' Puts the project data into the input values (eId_* members) in the program that has them.
    ''' </summary>
    Public Sub SetIndataParam()
        SetIndataParamId()
    End Sub
    Partial Private Sub GetIndataParamId()
    End Sub
    Partial Private Sub SetIndataParamId()
    End Sub
End Class
