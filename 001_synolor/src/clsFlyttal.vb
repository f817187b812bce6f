''' <summary>
''' A number field: its value, the limits it may take and the format it is shown in.
''' </summary>
Public Class clsFlyttal
    Private m_num As Single
    Private m_bModifierad As Boolean = True

    Public Property MinTal As Single
    Public Property MaxTal As Single
    Public Property FormatTal As String

    Public Sub New()
    End Sub

    Public Property num As Single
        Get
            Return m_num
        End Get
        Set(value As Single)
            If value <> m_num Then m_bModifierad = True
            m_num = value
        End Set
    End Property

    ''' <summary>
    ''' True when num has changed since the last call; the call clears it.
    ''' </summary>
    Public Function Modifierad() As Boolean
        Modifierad = m_bModifierad
        m_bModifierad = False
    End Function

    ''' <summary>
    ''' Gives a decimal comma or point as the current culture's separator, so "1200,0" reads as
    ''' 1200 whatever the machine's culture.
    ''' </summary>
    Public Shared Function Normalized(text As String) As String
        Dim sep As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Return text.Trim().Replace(",", sep).Replace(".", sep)
    End Function
End Class
