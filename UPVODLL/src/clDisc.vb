''' <summary>
''' An immutable record of eight strings, set once through a constructor and exposed only through
''' read-only properties, so an instance cannot change after it is built. Values that look numeric,
''' such as the totals, are stored as text exactly as supplied and are never parsed.
''' </summary>
Public Class clDisc
    Private code As String
    Private name As String
    Private iNum As String
    Private zeAll As String
    Private hAll As String
    Private pphAll As String
    Private numKaf As String
    Private nameKaf As String

    Public Sub New()
        ' This constructor does not assign iNum, so НомерСтроки then returns Nothing, while the
        ' other constructor's optional viNum defaults to an empty string.
        name = ""
        code = ""
        zeAll = ""
        hAll = ""
        pphAll = ""
        numKaf = ""
        nameKaf = ""
    End Sub
    ''' <summary>
    ''' Because viNum is optional and comes last, a seven-argument call is valid and stores an empty
    ''' row number.
    ''' </summary>
    Public Sub New(ByVal vcode As String, ByVal vName As String, ByVal vzeAll As String, ByVal vhAll As String, ByVal vpphAll As String, ByVal vNumKaf As String, ByVal vNameKaf As String, Optional ByVal viNum As String = "")
        name = vName
        code = vcode
        zeAll = vzeAll
        hAll = vhAll
        pphAll = vpphAll
        iNum = viNum
        numKaf = vNumKaf
        nameKaf = vNameKaf
    End Sub
    ''' <summary>
    ''' Индекс в учебном плане
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property ИндексвПлане() As String
        Get
            Return code
        End Get
    End Property
    Public ReadOnly Property Наименование() As String
        Get
            Return name
        End Get
    End Property
    ''' <summary>
    ''' Номер строки в УП
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property НомерСтроки() As String
        Get
            Return iNum
        End Get
    End Property

    Public ReadOnly Property ВсегоЗЕ() As String
        Get
            Return zeAll
        End Get
    End Property

    Public ReadOnly Property ВсегоЧасов() As String
        Get
            Return hAll
        End Get
    End Property


    Public ReadOnly Property ВсегоЧасовПракПодг() As String
        Get
            Return pphAll
        End Get
    End Property

    Public ReadOnly Property НомерКафедры() As String
        Get
            Return numKaf
        End Get
    End Property
    Public ReadOnly Property НаименованиеКафедры() As String
        Get
            Return nameKaf
        End Get
    End Property

End Class
