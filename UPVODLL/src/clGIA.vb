''' <summary>
''' Stores three descriptive strings, three list strings and two Booleans, all fixed at construction
''' and exposed only through getters. The Booleans are kept apart from the strings, so ЕстьВКР or
''' ЕстьГЭ can be False while the related strings are non-empty, or the reverse.
''' </summary>
Public Class clGIA
    Private VidGIA As String
    Private VidVKR As String
    Private VidGE As String
    Private SpisokComp As String
    Private SpisokCompVKR As String
    Private SpisokCompGE As String
    Private IsVKR As Boolean
    Private IsGE As Boolean

    ''' <summary>
    ''' The default state is six empty strings and both flags False.
    ''' </summary>
    Public Sub New()
        VidGIA = ""
        VidVKR = ""
        VidGE = ""
        SpisokComp = ""
        SpisokCompVKR = ""
        SpisokCompGE = ""
        IsVKR = False
        IsGE = False
    End Sub
    ''' <summary>
    ''' The flags come last, after the six strings, and are stored exactly as passed; they are never
    ''' derived from the text arguments.
    ''' </summary>
    Public Sub New(ByVal vVidGIA As String, ByVal vVidVKR As String, ByVal vVidGE As String, ByVal vSpisokComp As String, ByVal vSpisokCompVKR As String, ByVal vSpisokCompGE As String, ByVal vIsVKR As Boolean, ByVal vIsGE As Boolean)
        VidGIA = vVidGIA
        VidVKR = vVidVKR
        VidGE = vVidGE
        SpisokComp = vSpisokComp
        SpisokCompVKR = vSpisokCompVKR
        SpisokCompGE = vSpisokCompGE
        IsVKR = vIsVKR
        IsGE = vIsGE
    End Sub
    'Состав ГИА
    Public ReadOnly Property СоставГИА() As String
        Get
            Return VidGIA
        End Get
    End Property
    'Состав ВКР
    Public ReadOnly Property СоставВКР() As String
        Get
            Return VidVKR
        End Get
    End Property
    'Состав ГЭ
    Public ReadOnly Property СоставГЭ() As String
        Get
            Return VidGE
        End Get
    End Property
    'Список компетенций
    Public ReadOnly Property СписокВсехКомпет() As String
        Get
            Return SpisokComp
        End Get
    End Property
    'Список компетенций ВКР
    Public ReadOnly Property СписокКомпетВКР() As String
        Get
            Return SpisokCompVKR
        End Get
    End Property
    'Список компетенций ГЭ
    Public ReadOnly Property СписокКомпетГЭ() As String
        Get
            Return SpisokCompGE
        End Get
    End Property
    ''' <summary>
    ''' Есть ВКР
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property ЕстьВКР() As Boolean
        Get
            Return IsVKR
        End Get
    End Property
    ''' <summary>
    ''' Есть ГЭ
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property ЕстьГЭ() As Boolean
        Get
            Return IsGE
        End Get
    End Property

End Class
