Option Explicit On
Option Strict On
Public Class clsInputParam
    ''' <summary>
    ''' Files are handled as UTF-8 unless this is changed.
    ''' </summary>
    Private m_eEncoding As enumEncoding = enumEncoding.eUTF8
    Public Property eEncoding As enumEncoding
        Get
            Return m_eEncoding
        End Get
        Set(ByVal value As enumEncoding)
            m_eEncoding = value
        End Set
    End Property
    ' ========================    INPAR    =========================
    Public Sub SetIndataParamText(ByVal Id As enumInPar, ByVal text As String,
                               Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0)
    End Sub
    Public Sub SetIndataParamSingle(ByVal Id As enumInPar, ByVal ftal As Single,
                                Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0)
    End Sub
    Public Sub SetIndataParamInteger(ByVal Id As enumInPar, ByVal iTal As Integer,
                                Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0)
    End Sub

    ''' <summary>
    ''' Returns Nothing for every Id.
    ''' </summary>
    Public Function GetIndataParamText(ByVal Id As enumInPar,
                                       Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0) As String
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns 0 for every Id.
    ''' </summary>
    Public Function GetIndataParamSingle(ByVal Id As enumInPar,
                                       Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0) As Single
        Return 0
    End Function
    Public Function GetIndataParamInteger(ByVal Id As enumInPar,
                                       Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0) As Integer
        Return 0
    End Function
    ''' <summary>
    ''' Returns False for every Id.
    ''' </summary>
    Public Function GetOmIndataDefinierat(ByVal Id As enumInPar,
                                       Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0) As Boolean
        Return False
    End Function
    Public Sub DeleteIndataParamItems(ByVal Id As enumInPar)

    End Sub
    Public Sub DeleteIndataParamItems(ByVal Id As enumInPar, ByVal rad As Integer)

    End Sub
    '  new XML-file
    Public Sub SetIndataFileName(ByVal sFileName As String)

    End Sub
    ' Reads data from XML-file
    Public Sub LasIndataFil(Optional ByVal bInit As Boolean = False)

    End Sub
    Public Sub SkrivIndataFil()

    End Sub
    ''' <summary>
    ''' Always True, so SaveInputfile writes directly and never opens Save As.
    ''' </summary>
    Public Function omIndataFileOk() As Boolean
        Return True
    End Function

End Class
