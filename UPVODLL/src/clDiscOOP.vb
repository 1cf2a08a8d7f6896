''' <summary>
''' Holds one editable plan row as strings, a row-type integer and a Boolean, each readable and
''' writable through a property. The semester and control-form lists are single strings rather than
''' collections, so any splitting is done by callers. ТипСтроки carries the codes described on the
''' type field, but nothing limits it to those values.
''' </summary>
Public Class clDiscOOP
    Private code As String
    Private name As String
    Private zeAll As String
    Private hAll As String
    ''' <summary>
    ''' The parameterless constructor sets this to 2; neither constructor nor the ТипСтроки setter
    ''' rejects values outside 0 to 2.
    ''' </summary>
    Private type As Integer 'Тип: 0 - заголовок раздела; 1 - вычисляющий элемент; 2 - обычный элемент
    Private IsTrack As Boolean
    Private spSem As String 'Список семестров
    Private spFK As String 'Список форм контроля


    Public Sub New()
        name = ""
        code = ""
        zeAll = ""
        hAll = ""
        type = 2
        IsTrack = False
        spSem = ""
        spFK = ""
    End Sub
    ''' <summary>
    ''' vtype comes before the two list strings and vIsTrack comes last; unlike the parameterless
    ''' constructor, there is no default of 2 here, and type takes whatever value is passed.
    ''' </summary>
    Public Sub New(ByVal vcode As String, ByVal vName As String, ByVal vzeAll As String, ByVal vhAll As String, ByVal vtype As Integer, ByVal vspSem As String, ByVal vspFK As String, ByVal vIsTrack As Boolean)
        name = vName
        code = vcode
        zeAll = vzeAll
        hAll = vhAll
        type = vtype
        IsTrack = vIsTrack
        spSem = vspSem
        spFK = vspFK
    End Sub
    ''' <summary>
    ''' Индекс в учебном плане
    ''' </summary>
    ''' <returns></returns>
    Public Property ИндексвПлане() As String
        Get
            Return code
        End Get
        Set(ByVal value As String)
            code = value
        End Set
    End Property
    Public Property Наименование() As String
        Get
            Return name
        End Get
        Set(ByVal value As String)
            name = value
        End Set
    End Property

    Public Property ВсегоЗЕ() As String
        Get
            Return zeAll
        End Get
        Set(ByVal value As String)
            zeAll = value
        End Set
    End Property

    Public Property ВсегоЧасов() As String
        Get
            Return hAll
        End Get
        Set(ByVal value As String)
            hAll = value
        End Set
    End Property

    Public Property СписокСеместров() As String
        Get
            Return spSem
        End Get
        Set(ByVal value As String)
            spSem = value
        End Set
    End Property
    Public Property СписокФормКонтр() As String
        Get
            Return spFK
        End Get
        Set(ByVal value As String)
            spFK = value
        End Set
    End Property

    Public Property ТипСтроки() As Integer
        Get
            Return type
        End Get
        Set(ByVal value As Integer)
            type = value
        End Set
    End Property
    Public Property ЕстьТрек() As Boolean
        Get
            Return IsTrack
        End Get
        Set(ByVal value As Boolean)
            IsTrack = value
        End Set
    End Property
End Class
