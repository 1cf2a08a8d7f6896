''' <summary>
''' Holds one record of codes, names, an approval number and date, people's names and titles,
''' volumes and a start year. Most values are plain strings returned unchanged by read-only
''' properties. The two list fields differ: both constructors create them, the full constructor puts
''' exactly one clTypeProg and one clUrovEdu into them, and their properties return the live lists,
''' so callers can add entries after construction. Nothing is parsed or validated, and
''' numeric-looking values such as zeAll or hAllPP stay as text.
''' </summary>
Public Class clOOP

    Private code As String
    Private name As String
    Private nameProf As String
    Private typeProf As String
    Private numberGOS As String
    Private RukovFIO As String
    Private RukovZvanie As String
    Private dateGOS As Date
    ''' <summary>
    ''' Kept as a list so that more than one clTypeProg can be attached after construction through
    ''' НаименованиеТипаПрограммы.
    ''' </summary>
    Private TypeProg As List(Of clTypeProg)
    Private UrovEdu As List(Of clUrovEdu)
    ''' <summary>
    ''' Stored as text exactly as passed in; no arithmetic or range check is done on it here.
    ''' </summary>
    Private zeAll As String
    Private SpisPS As String
    Private Kvalif As String
    Private hAllPP As String
    Private beginYear As String
    Private Ugsn As String
    Private DolgUgsn As String
    Private FIOUgsn As String
    Private DolgKaf As String
    Private FIOKaf As String

    ''' <summary>
    ''' Gives both lists an empty instance, so callers can Add to them at once. dateGOS starts at
    ''' today's date with the time part removed by Now.Date.
    ''' </summary>
    Public Sub New()
        name = ""
        code = ""
        numberGOS = 0
        dateGOS = Now.Date
        nameProf = ""
        typeProf = ""
        TypeProg = New List(Of clTypeProg)
        UrovEdu = New List(Of clUrovEdu)
        zeAll = ""
        RukovZvanie = ""
        RukovFIO = ""
        SpisPS = ""
        Kvalif = ""
        hAllPP = ""
        beginYear = ""
        Ugsn = ""
        DolgUgsn = ""
        FIOUgsn = ""
        DolgKaf = ""
        FIOKaf = ""
    End Sub

    ''' <summary>
    ''' Takes twenty positional arguments whose order differs from the field order (for example
    ''' vTypeProg and vUrovEdu sit in the middle), so callers must follow this signature, not the
    ''' declarations.
    ''' </summary>
    Public Sub New(ByVal vcode As String, ByVal vName As String, ByVal vNumberGOS As String, ByVal vDateGOS As Date, _
                   ByVal vNameProf As String, ByVal vTypeProf As String, ByVal vTypeProg As clTypeProg, ByVal vUrovEdu As clUrovEdu, _
                    ByVal vzeAll As String, ByVal vRukovFIO As String, _
                   ByVal vRukovZvanie As String, ByVal vSpisPS As String, ByVal vKvalif As String, ByVal vhAllPP As String, _
                   ByVal vBeginYear As String, ByVal vUgsn As String, ByVal vDolgUgsn As String, ByVal vFIOUgsn As String, _
                   ByVal vDolgKaf As String, ByVal vFIOKaf As String)
        name = vName
        code = vcode
        numberGOS = vNumberGOS
        dateGOS = vDateGOS
        nameProf = vNameProf
        typeProf = vTypeProf
        ' A new list is made for each instance, so adding to one record's list does not affect
        ' another's, although the clTypeProg object itself is held by reference.
        TypeProg = New List(Of clTypeProg)
        ' A Nothing vTypeProg is still added, which leaves a list of count 1 whose single entry is
        ' Nothing; the same holds for vUrovEdu below.
        TypeProg.Add(vTypeProg)
        UrovEdu = New List(Of clUrovEdu)
        UrovEdu.Add(vUrovEdu)
        zeAll = vzeAll
        RukovFIO = vRukovFIO
        RukovZvanie = vRukovZvanie
        SpisPS = vSpisPS
        Kvalif = vKvalif
        hAllPP = vhAllPP
        beginYear = vBeginYear
        Ugsn = vUgsn
        DolgUgsn = vDolgUgsn
        FIOUgsn = vFIOUgsn
        DolgKaf = vDolgKaf
        FIOKaf = vFIOKaf
    End Sub

    Public ReadOnly Property КодНаправления() As String
        Get
            Return code
        End Get
    End Property
    Public ReadOnly Property НаименованиеНаправления() As String
        Get
            Return name
        End Get
    End Property
    Public ReadOnly Property НомерУтвержденияФГОС() As String
        Get
            Return numberGOS
        End Get
    End Property
    Public ReadOnly Property ДатаУтвержденияФГОС() As Date
        Get
            Return dateGOS
        End Get
    End Property
    Public ReadOnly Property НаименованиеПрофиля() As String
        Get
            Return nameProf
        End Get
    End Property
    Public ReadOnly Property НаименованиеВидаПрограммыПрофиля() As String
        Get
            Return typeProf
        End Get
    End Property
    ''' <summary>
    ''' Returns the field itself, not a copy, so Add or Remove on the result changes this record.
    ''' </summary>
    Public ReadOnly Property НаименованиеТипаПрограммы() As List(Of clTypeProg)
        Get
            Return TypeProg
        End Get
    End Property
    Public ReadOnly Property УровеньОбразования() As List(Of clUrovEdu)
        Get
            Return UrovEdu
        End Get
    End Property
    Public ReadOnly Property ОбъемПрограммыЗЕ() As String
        Get
            Return zeAll
        End Get
    End Property
    Public ReadOnly Property РуководительОПФИО() As String
        Get
            Return RukovFIO
        End Get
    End Property
    Public ReadOnly Property РуководительОПЗвание() As String
        Get
            Return RukovZvanie
        End Get
    End Property
    Public ReadOnly Property СписокВсехПрофСтанд() As String
        Get
            Return SpisPS
        End Get
    End Property
    Public ReadOnly Property Квалификация() As String
        Get
            Return Kvalif
        End Get
    End Property
    Public ReadOnly Property ОбъемЧасовПракПодг() As String
        Get
            Return hAllPP
        End Get
    End Property
    Public ReadOnly Property ГодНабора() As String
        Get
            Return beginYear
        End Get
    End Property
    Public ReadOnly Property УГСН() As String
        Get
            Return Ugsn
        End Get
    End Property
    Public ReadOnly Property ЗваниеПредседУГСН() As String
        Get
            Return DolgUgsn
        End Get
    End Property
    Public ReadOnly Property ФИОПредседУГСН() As String
        Get
            Return FIOUgsn
        End Get
    End Property
    Public ReadOnly Property ЗваниеЗавКаф() As String
        Get
            Return DolgKaf
        End Get
    End Property
    Public ReadOnly Property ФИОЗавКаф() As String
        Get
            Return FIOKaf
        End Get
    End Property

End Class
