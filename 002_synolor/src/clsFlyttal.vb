''' <summary>
''' The display and entry side of the number field: txt in FormatTal, txtmm in thousandths (mm from
''' m), txtbase in units of 10^-base (base -3 shows 1000000 as 1000).
''' </summary>
Partial Public Class clsFlyttal
    Public Property base As Integer

    Public Sub New(MinTal As Single, MaxTal As Single, FormatTal As String)
        Me.MinTal = MinTal
        Me.MaxTal = MaxTal
        Me.FormatTal = FormatTal
    End Sub
    Public Sub New(MinTal As Single, MaxTal As Single, FormatTal As String, num As Single)
        Me.New(MinTal, MaxTal, FormatTal)
        Me.num = num
    End Sub

    Public ReadOnly Property nummm As Single
        Get
            Return num * 1000
        End Get
    End Property
    Public Property txt As String
        Get
            Return Format(num, FormatTal)
        End Get
        Set(value As String)
            Dim value1 As Single
            If TryTal(value, value1) Then num = value1
        End Set
    End Property
    Public ReadOnly Property txtmm As String
        Get
            Return Format(num * 1000, FormatTal)
        End Get
    End Property
    Public Property txtbase As String
        Get
            Return Format(num * 10 ^ base, FormatTal)
        End Get
        Set(value As String)
            Dim value1 As Single
            If TryTal(value, value1) Then num = CSng(value1 / 10 ^ base)
        End Set
    End Property

    ''' <summary>
    ''' Takes text in the field's own unit. A value that is no number or lies outside MinTal..MaxTal
    ''' is refused with a message: Cancel is set and the old value's text comes back.
    ''' </summary>
    Public Function Validate(text As String, ByRef Cancel As Boolean) As String
        Cancel = Not Validated(text, 1)
        Return txt
    End Function
    Public Function Validatemm(text As String, ByRef Cancel As Boolean) As String
        Cancel = Not Validated(text, 1000)
        Return txtmm
    End Function
    Public Function Validatebase(text As String, ByRef Cancel As Boolean) As String
        Cancel = Not Validated(text, 10 ^ base)
        Return txtbase
    End Function

    Private Function Validated(text As String, scale As Double) As Boolean
        Dim value As Single
        If TryTal(text, value) Then
            value = CSng(value / scale)
            If value >= MinTal And value <= MaxTal Then
                num = value
                Return True
            End If
        End If
        MsgBox(String.Format("{0}: {1} .. {2}", text, Format(MinTal * scale, FormatTal), Format(MaxTal * scale, FormatTal)),
               MsgBoxStyle.Exclamation, Application.ProductName)
        Return False
    End Function
    ''' <summary>
    ''' Reads text with a decimal comma or point; False when it is no number.
    ''' </summary>
    Private Shared Function TryTal(text As String, ByRef value As Single) As Boolean
        Return Single.TryParse(Normalized(text), Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, value)
    End Function
End Class
