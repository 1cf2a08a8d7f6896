''' <summary>
''' Holds one record made of a code, a name, an area name and number, an approval number and date,
''' two summary strings and a list of clOTF entries. The identity fields are read-only after
''' construction, while СписокОТФ and СписокТФ can still be set afterwards. Both constructors create
''' the clOTF list, so ОТФ never returns Nothing.
''' </summary>
Public Class clPrStd

    Private code As String
    Private name As String
    Private codeObl As String
    Private nameObl As String
    Private numberPS As String
    Private datePS As Date
    Private SpisOTF As String
    Private SpisTF As String
    Private OTF As List(Of clOTF)

    Public Sub New()
        name = ""
        code = ""
        ' Nothing assigned to a Date gives the type's default value, Date.MinValue, so an unset
        ' approval date reads as that minimum rather than Nothing.
        datePS = Nothing
        nameObl = ""
        numberPS = ""
        codeObl = ""
        SpisOTF = ""
        SpisTF = ""
        OTF = New List(Of clOTF)

    End Sub

    ''' <summary>
    ''' vnameObl comes before vcodeObl, and vdatePS before vnumberPS, the reverse of the field
    ''' order. The last three arguments are optional.
    ''' </summary>
    Public Sub New(ByVal vcode As String, ByVal vName As String, ByVal vnameObl As String, ByVal vcodeObl As String, ByVal vdatePS As Date, _
                   ByVal vnumberPS As String, Optional ByVal vSpisOTF As String = "", Optional ByVal vSpisTF As String = "", _
                   Optional ByVal vOTF As clOTF = Nothing)
        name = vName
        code = vcode
        nameObl = vnameObl
        codeObl = vcodeObl
        numberPS = vnumberPS
        datePS = vdatePS
        OTF = New List(Of clOTF)
        SpisOTF = vSpisOTF
        SpisTF = vSpisTF
        ' The optional vOTF is added only when it is given, so the list starts with zero or one
        ' clOTF.
        If Not vOTF Is Nothing Then
            OTF.Add(vOTF)
        End If
    End Sub

    Public ReadOnly Property КодПрофСтанд() As String
        Get
            Return code
        End Get
    End Property
    Public ReadOnly Property НаименованиеПрофСтанд() As String
        Get
            Return name
        End Get
    End Property
    Public ReadOnly Property НомерУтвержденияПрофСтанд() As String
        Get
            Return numberPS
        End Get
    End Property
    Public ReadOnly Property ДатаУтвержденияПрофСтанд() As Date
        Get
            Return datePS
        End Get
    End Property
    Public ReadOnly Property НаименованиеОбласти() As String
        Get
            Return nameObl
        End Get
    End Property
    Public ReadOnly Property НомерОбласти() As String
        Get
            Return codeObl
        End Get
    End Property
    Public ReadOnly Property ОТФ() As List(Of clOTF)
        Get
            Return OTF
        End Get
    End Property
    Public Property СписокОТФ() As String
        Get
            Return SpisOTF
        End Get
        Set(ByVal value As String)
            SpisOTF = value
        End Set
    End Property
    Public Property СписокТФ() As String
        Get
            Return SpisTF
        End Get
        Set(ByVal value As String)
            SpisTF = value
        End Set
    End Property
End Class
