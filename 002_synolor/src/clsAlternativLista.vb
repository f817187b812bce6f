''' <summary>
''' A list of alternatives with one selected by Index.
''' </summary>
Public Class clsAlternativLista
    Private m_Items As New List(Of String)
    Private m_Index As Integer
    Private m_bModifierad As Boolean = True

    Public Property MaxAntal As Integer

    Public Sub New()
    End Sub

    Public WriteOnly Property AddItem As String
        Set(value As String)
            m_Items.Add(value)
        End Set
    End Property
    Public ReadOnly Property Antal As Integer
        Get
            Return m_Items.Count
        End Get
    End Property
    Public ReadOnly Property Item(i As Integer) As String
        Get
            Return m_Items(i)
        End Get
    End Property
    Public Property Index As Integer
        Get
            Return m_Index
        End Get
        Set(value As Integer)
            If value <> m_Index Then m_bModifierad = True
            m_Index = value
        End Set
    End Property
    Public ReadOnly Property text As String
        Get
            Return m_Items(m_Index)
        End Get
    End Property
    ''' <summary>
    ''' True when Index has changed since the last call; the call clears it.
    ''' </summary>
    Public Function Modifierad() As Boolean
        Modifierad = m_bModifierad
        m_bModifierad = False
    End Function
End Class
