''' <summary>
''' Holds the data of one commission sitting as plain fields: two lists of clMemberComis objects,
''' six Date values, three text values, two integer counts and five string tallies, all surfaced
''' through same-named properties. The two list properties are read-only, so callers keep the same
''' list objects and change only their contents. Every other value has a getter and setter and can
''' be overwritten at any time. Nothing is computed or checked here, so consistency between the
''' dates, counts and tallies rests with whoever fills the object.
''' </summary>
Public Class clComis
    Private Preds As List(Of clMemberComis)
    Private Member As List(Of clMemberComis)
    ''' <summary>
    ''' The parameterless constructor sets all six Date fields to New Date, which is Date.MinValue
    ''' (1 January 0001, midnight), so a field still holding that value was never assigned a real
    ''' date.
    ''' </summary>
    Private DateZased As Date
    Private DateLikvid As Date
    Private DateLikvidF As Date
    Private DateLikvidL As Date
    Private SrokBegin As Date
    Private SrokEnd As Date
    ''' <summary>
    ''' Start and end times are free text rather than Date or TimeSpan, so no format is enforced and
    ''' an empty string is their unset state.
    ''' </summary>
    Private TimeComissB As String
    Private TimeComissE As String
    Private NumberProt As String
    Private Vakant As Integer
    Private Zayvl As Integer
    ''' <summary>
    ''' The five tallies are strings, so a caller must parse them before any arithmetic; nothing
    ''' ties ЧленовЗа, ЧленовПротив and ЧленовВоздержалось to add up to ЧленовПрисутствовали.
    ''' </summary>
    Private MemAll As String
    Private MemIn As String
    Private MemYes As String
    Private MemNo As String
    Private MemNothing As String


    Public Sub New()
        Preds = New List(Of clMemberComis)
        Member = New List(Of clMemberComis)
        DateZased = New Date
        DateLikvid = New Date
        DateLikvidF = New Date
        DateLikvidL = New Date
        SrokBegin = New Date
        SrokEnd = New Date
        TimeComissB = ""
        TimeComissE = ""
        NumberProt = ""
        Vakant = 0
        Zayvl = 0
        MemAll = ""
        MemIn = ""
        MemYes = ""
        MemNo = ""
        MemNothing = ""
    End Sub

    ''' <summary>
    ''' Parameter order does not follow field order: vDateLikvidF and vDateLikvidL come after
    ''' vZayvl, and the five tally strings close the list, so positional calls must match this exact
    ''' sequence. Each list receives just its one argument and starts with Count 1; a Nothing
    ''' argument is still added as a Nothing item, because List(Of T).Add accepts Nothing for
    ''' reference types.
    ''' </summary>
    Public Sub New(ByVal vPreds As clMemberComis, ByVal vMember As clMemberComis, ByVal vDateZased As Date, ByVal vDateLikvid As Date, ByVal vSrokBegin As Date, ByVal vSrokEnd As Date, ByVal vTimeComissB As String, ByVal vTimeComissE As String, ByVal vNumberProt As String, ByVal vVakant As Integer, ByVal vZayvl As Integer, ByVal vDateLikvidF As Date, ByVal vDateLikvidL As Date, vMemAll As String, vMemIn As String, vMemYes As String, vMemNo As String, vMemNothing As String)
        Preds = New List(Of clMemberComis)
        Preds.Add(vPreds)
        Member = New List(Of clMemberComis)
        Member.Add(vMember)
        DateZased = vDateZased
        DateLikvid = vDateLikvid
        DateLikvidF = vDateLikvidF
        DateLikvidL = vDateLikvidL
        SrokBegin = vSrokBegin
        SrokEnd = vSrokEnd
        TimeComissB = vTimeComissB
        TimeComissE = vTimeComissE
        NumberProt = vNumberProt
        Vakant = vVakant
        Zayvl = vZayvl
        MemAll = vMemAll
        MemIn = vMemIn
        MemYes = vMemYes
        MemNo = vMemNo
        MemNothing = vMemNothing
    End Sub

    ''' <summary>
    ''' Returns the stored list itself, not a copy, so Add or Remove on the result changes this
    ''' object; ReadOnly only stops the reference from being replaced, and ЧленКомиссии behaves the
    ''' same way.
    ''' </summary>
    Public ReadOnly Property Председатель() As List(Of clMemberComis)
        Get
            Return Preds
        End Get
    End Property
    Public ReadOnly Property ЧленКомиссии() As List(Of clMemberComis)
        Get
            Return Member
        End Get
    End Property

    Public Property ДатаЗаседания() As Date
        Get
            Return DateZased
        End Get
        Set(ByVal value As Date)
            DateZased = value
        End Set
    End Property
    ''' <summary>
    ''' ДатаЛиквидРазницы, ДатаЛиквидРазницыНачало and ДатаЛиквидРазницыКонец are three independent
    ''' fields; setting one never updates the others, and start is not checked against end.
    ''' </summary>
    Public Property ДатаЛиквидРазницы() As Date
        Get
            Return DateLikvid
        End Get
        Set(ByVal value As Date)
            DateLikvid = value
        End Set
    End Property
    Public Property ДатаЛиквидРазницыНачало() As Date
        Get
            Return DateLikvidF
        End Get
        Set(ByVal value As Date)
            DateLikvidF = value
        End Set
    End Property
    Public Property ДатаЛиквидРазницыКонец() As Date
        Get
            Return DateLikvidL
        End Get
        Set(ByVal value As Date)
            DateLikvidL = value
        End Set
    End Property

    ''' <summary>
    ''' No check keeps СрокДатаНачала at or before СрокДатаКонец; either may be set first and to any
    ''' value.
    ''' </summary>
    Public Property СрокДатаНачала() As Date
        Get
            Return SrokBegin
        End Get
        Set(ByVal value As Date)
            SrokBegin = value
        End Set
    End Property
    Public Property СрокДатаКонец() As Date
        Get
            Return SrokEnd
        End Get
        Set(ByVal value As Date)
            SrokEnd = value
        End Set
    End Property

    Public Property ВремяКомиссииНачало() As String
        Get
            Return TimeComissB
        End Get
        Set(ByVal value As String)
            TimeComissB = value
        End Set
    End Property
    Public Property ВремяКомиссииКонец() As String
        Get
            Return TimeComissE
        End Get
        Set(ByVal value As String)
            TimeComissE = value
        End Set
    End Property

    Public Property НомерПротокола() As String
        Get
            Return NumberProt
        End Get
        Set(ByVal value As String)
            NumberProt = value
        End Set
    End Property
    Public Property ЧислоВакансий() As Integer
        Get
            Return Vakant
        End Get
        Set(ByVal value As Integer)
            Vakant = value
        End Set
    End Property
    Public Property ЧислоЗаявлений() As Integer
        Get
            Return Zayvl
        End Get
        Set(ByVal value As Integer)
            Zayvl = value
        End Set
    End Property


    Public Property ЧленовВсего() As String
        Get
            Return MemAll
        End Get
        Set(ByVal value As String)
            MemAll = value
        End Set
    End Property

    Public Property ЧленовПрисутствовали() As String
        Get
            Return MemIn
        End Get
        Set(ByVal value As String)
            MemIn = value
        End Set
    End Property
    Public Property ЧленовЗа() As String
        Get
            Return MemYes
        End Get
        Set(ByVal value As String)
            MemYes = value
        End Set
    End Property
    Public Property ЧленовПротив() As String
        Get
            Return MemNo
        End Get
        Set(ByVal value As String)
            MemNo = value
        End Set
    End Property
    Public Property ЧленовВоздержалось() As String
        Get
            Return MemNothing
        End Get
        Set(ByVal value As String)
            MemNothing = value
        End Set
    End Property

End Class
