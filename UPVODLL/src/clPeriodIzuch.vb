''' <summary>
''' Holds one row of discipline data: a numeric credit type, three separate numbering counters, the
''' discipline name and plan index, total, studied and remaining amounts in two units, control
''' forms, and marks in full and short form. Every member is read-write and stored exactly as given.
''' The class computes nothing, so keeping the numbers consistent with each other is left to the
''' code that fills it.
''' </summary>
Public Class clPeriodIzuch
    'первая строка
    Private Type As Integer   'тип зачета
    ''' <summary>
    ''' Number, NumForSem and NumForDisc are independent counters. Setting one does not renumber the
    ''' others, so a row can hold Number 7, NumForSem 2 and NumForDisc 1 at the same time.
    ''' </summary>
    Private Number As Integer  'общая нумерация во всех таблицах
    Private NumForSem As Integer    'внутрисеместровая нумерация
    Private NumForDisc As Integer   'нумерация по дисциплине
    'вторая строка
    Private NameDisc As String
    Private IndexDisc As String 'индекс по плану
    'третья строка
    Private ZEAll As String     'всего ЗЕ
    Private HAll As String      'всего часов
    'четвертая строка
    Private ZEIz As String      'изучено ЗЕ
    Private HIz As String      'изучено часов
    'пятая строка
    Private ZEOst As String     'осталось ЗЕ
    Private HOst As String      'осталось часов
    'шестая строка
    Private FK As String        'формы контроля (зачет или экзамен или зачет и экзамен)
    'седьмая строка
    Private Ocenka As String    'оценки (Отлично, хорошо... и убудь добр)
    Private OcenkaShot As String 'оценки краткий вид (О, Хор... и убудь добр)

    ''' <summary>
    ''' Zeros for the integer fields and empty strings for the rest, so unset numbering reads as 0.
    ''' </summary>
    Public Sub New()

        Type = 0
        Number = 0
        NumForSem = 0
        NumForDisc = 0
        NameDisc = ""
        IndexDisc = ""
        ZEAll = ""
        HAll = ""
        ZEIz = ""
        HIz = ""
        ZEOst = ""
        HOst = ""
        FK = ""
        Ocenka = ""
        OcenkaShot = ""

    End Sub

    ''' <summary>
    ''' Takes fifteen positional arguments in the same order as the field declarations: type, the
    ''' three counters, name and index, the all/studied/remaining pairs, control forms, then the two
    ''' mark strings.
    ''' </summary>
    Public Sub New(ByVal vType As Integer, ByVal vNumber As Integer, ByVal vNumForSem As Integer, ByVal vNumForDisc As Integer, _
                   ByVal vNameDisc As String, ByVal vIndexDisc As String, ByVal vZEAll As String, ByVal vHAll As String, _
                   ByVal vZEIz As String, ByVal vHIz As String, ByVal vZEOst As String, ByVal vHOst As String, _
                   ByVal vFK As String, ByVal vOcenka As String, ByVal vOcenkaShot As String)

        Type = vType
        Number = vNumber
        NumForSem = vNumForSem
        NumForDisc = vNumForDisc
        NameDisc = vNameDisc
        IndexDisc = vIndexDisc
        ZEAll = vZEAll
        HAll = vHAll
        ZEIz = vZEIz
        HIz = vHIz
        ZEOst = vZEOst
        HOst = vHOst
        FK = vFK
        Ocenka = vOcenka
        OcenkaShot = vOcenkaShot
    End Sub

    ''' <summary>
    ''' ТипЗачета is a plain Integer; no set of allowed codes is checked here.
    ''' </summary>
    Public Property ТипЗачета() As Integer
        Get
            Return Type
        End Get
        Set(ByVal value As Integer)
            Type = value
        End Set
    End Property
    Public Property Номер() As Integer
        Get
            Return Number
        End Get
        Set(ByVal value As Integer)
            Number = value
        End Set
    End Property
    ''' <summary>
    ''' Exposes NumForSem, the per-semester counter, not Number.
    ''' </summary>
    Public Property ПорядковыйНомер() As Integer
        Get
            Return NumForSem
        End Get
        Set(ByVal value As Integer)
            NumForSem = value
        End Set
    End Property
    ''' <summary>
    ''' Exposes NumForDisc, the per-discipline counter, which is separate from the two above.
    ''' </summary>
    Public Property ДисцПорядковыйНомер() As Integer
        Get
            Return NumForDisc
        End Get
        Set(ByVal value As Integer)
            NumForDisc = value
        End Set
    End Property
    Public Property НазваниеДисциплины() As String
        Get
            Return NameDisc
        End Get
        Set(ByVal value As String)
            NameDisc = value
        End Set
    End Property
    Public Property ИндексДисцВПлане() As String
        Get
            Return IndexDisc
        End Get
        Set(ByVal value As String)
            IndexDisc = value
        End Set
    End Property
    Public Property ВсегоЗЕ() As String
        Get
            Return ZEAll
        End Get
        Set(ByVal value As String)
            ZEAll = value
        End Set
    End Property
    Public Property ВсегоЧасов() As String
        Get
            Return HAll
        End Get
        Set(ByVal value As String)
            HAll = value
        End Set
    End Property
    Public Property ИзучЗЕ() As String
        Get
            Return ZEIz
        End Get
        Set(ByVal value As String)
            ZEIz = value
        End Set
    End Property
    Public Property ИзучЧасов() As String
        Get
            Return HIz
        End Get
        Set(ByVal value As String)
            HIz = value
        End Set
    End Property
    Public Property ОсталосьЗЕ() As String
        Get
            Return ZEOst
        End Get
        Set(ByVal value As String)
            ZEOst = value
        End Set
    End Property
    Public Property ОсталосьЧасов() As String
        Get
            Return HOst
        End Get
        Set(ByVal value As String)
            HOst = value
        End Set
    End Property
    Public Property ФормыКонтроля() As String
        Get
            Return FK
        End Get
        Set(ByVal value As String)
            FK = value
        End Set
    End Property
    Public Property Оценки() As String
        Get
            Return Ocenka
        End Get
        Set(ByVal value As String)
            Ocenka = value
        End Set
    End Property
    Public Property ОценкиКратко() As String
        Get
            Return OcenkaShot
        End Get
        Set(ByVal value As String)
            OcenkaShot = value
        End Set
    End Property

End Class
