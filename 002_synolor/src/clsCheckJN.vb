''' <summary>
''' A yes/no field, kept in input files as "J" or "N".
''' </summary>
Public Class clsCheckJN
    Private m_Value As Boolean
    Private m_bModifierad As Boolean = True

    Public Sub New()
    End Sub
    Public Sub New(Value As Boolean)
        m_Value = Value
    End Sub

    Public Property Value As Boolean
        Get
            Return m_Value
        End Get
        Set(value As Boolean)
            If value <> m_Value Then m_bModifierad = True
            m_Value = value
        End Set
    End Property
    Public Property ValueJN As String
        Get
            Return If(m_Value, "J", "N")
        End Get
        Set(value As String)
            Me.Value = (value = "J")
        End Set
    End Property
    ''' <summary>
    ''' True when Value has changed since the last call; the call clears it.
    ''' </summary>
    Public Function Modifierad() As Boolean
        Modifierad = m_bModifierad
        m_bModifierad = False
    End Function
End Class
