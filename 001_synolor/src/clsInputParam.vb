Option Explicit On
Option Strict On
''' <summary>
''' The input values of one file, kept by parameter, row and column. The XML file keeps each value
''' under its enumInPar member's name, so a member added later never shifts a stored value.
''' </summary>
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
    Private Structure structKey
        Public Id As enumInPar
        Public rad As Integer
        Public kol As Integer
    End Structure
    ''' <summary>
    ''' Every value as text, numbers in the invariant culture.
    ''' </summary>
    Private m_Values As New Dictionary(Of structKey, String)
    Private m_FileName As String
    ' ========================    INPAR    =========================
    Public Sub SetIndataParamText(ByVal Id As enumInPar, ByVal text As String,
                               Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0)
        m_Values(Key(Id, irad, ikol)) = text
    End Sub
    Public Sub SetIndataParamSingle(ByVal Id As enumInPar, ByVal ftal As Single,
                                Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0)
        m_Values(Key(Id, irad, ikol)) = ftal.ToString("R", Globalization.CultureInfo.InvariantCulture)
    End Sub
    Public Sub SetIndataParamInteger(ByVal Id As enumInPar, ByVal iTal As Integer,
                                Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0)
        m_Values(Key(Id, irad, ikol)) = iTal.ToString(Globalization.CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>
    ''' Nothing when the value is not defined.
    ''' </summary>
    Public Function GetIndataParamText(ByVal Id As enumInPar,
                                       Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0) As String
        Dim text As String = Nothing
        m_Values.TryGetValue(Key(Id, irad, ikol), text)
        Return text
    End Function
    ''' <summary>
    ''' 0 when the value is not defined or is no number.
    ''' </summary>
    Public Function GetIndataParamSingle(ByVal Id As enumInPar,
                                       Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0) As Single
        Dim ftal As Single
        Single.TryParse(GetIndataParamText(Id, irad, ikol), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, ftal)
        Return ftal
    End Function
    Public Function GetIndataParamInteger(ByVal Id As enumInPar,
                                       Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0) As Integer
        Dim iTal As Integer
        Integer.TryParse(GetIndataParamText(Id, irad, ikol), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, iTal)
        Return iTal
    End Function
    ''' <summary>
    ''' True when a value is kept for Id at this row and column.
    ''' </summary>
    Public Function GetOmIndataDefinierat(ByVal Id As enumInPar,
                                       Optional ByVal irad As Integer = 0, Optional ByVal ikol As Integer = 0) As Boolean
        Return m_Values.ContainsKey(Key(Id, irad, ikol))
    End Function
    ''' <summary>
    ''' Removes every row and column of Id.
    ''' </summary>
    Public Sub DeleteIndataParamItems(ByVal Id As enumInPar)
        For Each k As structKey In m_Values.Keys.Where(Function(x) x.Id = Id).ToList()
            m_Values.Remove(k)
        Next
    End Sub
    ''' <summary>
    ''' Removes every column of Id in row rad.
    ''' </summary>
    Public Sub DeleteIndataParamItems(ByVal Id As enumInPar, ByVal rad As Integer)
        For Each k As structKey In m_Values.Keys.Where(Function(x) x.Id = Id And x.rad = rad).ToList()
            m_Values.Remove(k)
        Next
    End Sub
    ''' <summary>
    ''' The file that LasIndataFil reads and SkrivIndataFil writes.
    ''' </summary>
    Public Sub SetIndataFileName(ByVal sFileName As String)
        m_FileName = sFileName
    End Sub
    ''' <summary>
    ''' Reads the file's values; bInit first forgets every value kept. An element whose name is no
    ''' enumInPar member is passed over. A file that cannot be read shows a message.
    ''' </summary>
    Public Sub LasIndataFil(Optional ByVal bInit As Boolean = False)
        Try
            Dim doc As Xml.Linq.XDocument
            Using r As New IO.StreamReader(m_FileName, FileEncoding())
                doc = Xml.Linq.XDocument.Load(r)
            End Using
            If bInit Then m_Values.Clear()
            For Each e As Xml.Linq.XElement In doc.Root.Elements()
                Dim Id As enumInPar
                If [Enum].TryParse(e.Name.LocalName, Id) Then
                    m_Values(Key(Id, CInt(e.Attribute("rad")), CInt(e.Attribute("kol")))) = e.Value
                End If
            Next
        Catch ex As Exception
            MsgBox(m_FileName & vbNewLine & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every value as an element named by its enumInPar member, row and column as attributes:
    ''' &lt;eParam_kt rad="0" kol="0"&gt;0.4&lt;/eParam_kt&gt;.
    ''' </summary>
    Public Sub SkrivIndataFil()
        Dim root As New Xml.Linq.XElement("InputParam")
        For Each v As KeyValuePair(Of structKey, String) In m_Values.OrderBy(Function(x) x.Key.Id).ThenBy(Function(x) x.Key.rad).ThenBy(Function(x) x.Key.kol)
            root.Add(New Xml.Linq.XElement(v.Key.Id.ToString(), New Xml.Linq.XAttribute("rad", v.Key.rad),
                                           New Xml.Linq.XAttribute("kol", v.Key.kol), v.Value))
        Next
        Try
            Dim doc As New Xml.Linq.XDocument(root)
            Using w As New IO.StreamWriter(m_FileName, False, FileEncoding())
                doc.Save(w)
            End Using
        Catch ex As Exception
            MsgBox(m_FileName & vbNewLine & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' True when a file name is set, so SaveInputfile writes to it; otherwise Save As asks for one.
    ''' </summary>
    Public Function omIndataFileOk() As Boolean
        Return m_FileName <> Nothing
    End Function

    Private Shared Function Key(ByVal Id As enumInPar, ByVal rad As Integer, ByVal kol As Integer) As structKey
        Key.Id = Id
        Key.rad = rad
        Key.kol = kol
    End Function
    Private Function FileEncoding() As Text.Encoding
        If m_eEncoding = enumEncoding.eASCII Then Return Text.Encoding.ASCII
        Return New Text.UTF8Encoding(False)
    End Function
End Class
