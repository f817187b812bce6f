''' <summary>
''' As an instance: the lines a reinforcement covers, All of them and those of each check.
''' </summary>
Partial Public Class clsLines
    ''' <summary>
    ''' The BRIGADE ResultNodeLine Ids by line index.
    ''' </summary>
    Public Shared desc As New List(Of String)
    Public current As Integer
    Public All As New List(Of Integer)
    Public Fatigue As New List(Of Integer)
    Public ULSShear As New List(Of Integer)
    Public SLSBending As New List(Of Integer)
End Class
