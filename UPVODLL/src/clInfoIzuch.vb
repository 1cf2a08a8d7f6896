''' <summary>
''' Holds one record of settable values: two integers, eight strings, a Boolean flag and a growing
''' list of clPeriodIzuch entries. Every scalar value is kept exactly as given, with no parsing,
''' range check or cross-check between the paired string fields, so callers must keep them
''' consistent themselves. Values arrive either through the full constructor or by setting
''' properties after the empty constructor. The list is the only member that callers extend rather
''' than replace.
''' </summary>
Public Class clInfoIzuch
    Dim TypeZach As Integer = 0
    Dim PoryadNumber As Integer = 0
    Dim Name As String = ""
    Dim IndexInPlan As String = ""
    Dim ZEAll As String = ""
    Dim HAll As String = ""
    Dim ZEIz As String = ""
    Dim HIz As String = ""
    Dim ZEOst As String = ""
    Dim HOst As String = ""
    Dim WithoutZE As Boolean = False
    ''' <summary>
    ''' Created with each instance, so the list is never Nothing; the empty constructor leaves it
    ''' with zero entries.
    ''' </summary>
    Dim Period As New List(Of clPeriodIzuch)
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Copies every argument into its field in turn; the single period argument becomes the first
    ''' list entry rather than replacing the list.
    ''' </summary>
    Public Sub New(ByVal vTypeZach As Integer,
                   ByVal vPoryadNumber As Integer,
                   ByVal vName As String,
                   ByVal vIndexInPlan As String,
                   ByVal vZEAll As String,
                   ByVal vHAll As String,
                   ByVal vZEIz As String,
                   ByVal vHIz As String,
                   ByVal vZEOst As String,
                   ByVal vHOst As String,
                   ByVal vWithoutZE As Boolean,
                   ByVal vPeriod As clPeriodIzuch)
        TypeZach = vTypeZach
        PoryadNumber = vPoryadNumber
        Name = vName
        IndexInPlan = vIndexInPlan
        ZEAll = vZEAll
        HAll = vHAll
        ZEIz = vZEIz
        HIz = vHIz
        ZEOst = vZEOst
        HOst = vHOst
        WithoutZE = vWithoutZE
        ' A Nothing argument is still added, giving a list whose one entry is Nothing, which
        ' readers of Период would have to skip.
        Me.Period.Add(vPeriod)
    End Sub
    Public Property ТипЗачета() As Integer
        Get
            Return TypeZach
        End Get
        Set(value As Integer)
            TypeZach = value
        End Set
    End Property
    Public Property ПорядковыйНомер() As Integer
        Get
            Return PoryadNumber
        End Get
        Set(value As Integer)
            PoryadNumber = value
        End Set
    End Property
    Public Property Наименование() As String
        Get
            Return Name
        End Get
        Set(value As String)
            Name = value
        End Set
    End Property
    Public Property ИндексВПлане() As String
        Get
            Return IndexInPlan
        End Get
        Set(value As String)
            IndexInPlan = value
        End Set
    End Property
    Public Property ВсегоЗЕ() As String
        Get
            Return ZEAll
        End Get
        Set(value As String)
            ZEAll = value
        End Set
    End Property
    Public Property ВсегоЧасов() As String
        Get
            Return HAll
        End Get
        Set(value As String)
            HAll = value
        End Set
    End Property
    Public Property ИзучЗЕ() As String
        Get
            Return ZEIz
        End Get
        Set(value As String)
            ZEIz = value
        End Set
    End Property
    Public Property ИзучЧасов() As String
        Get
            Return HIz
        End Get
        Set(value As String)
            HIz = value
        End Set
    End Property
    Public Property ОсталосьЗЕ() As String
        Get
            Return ZEOst
        End Get
        Set(value As String)
            ZEOst = value
        End Set
    End Property
    Public Property ОсталосьЧасов() As String
        Get
            Return HOst
        End Get
        Set(value As String)
            HOst = value
        End Set
    End Property
    Public Property БезЗЕ() As Boolean
        Get
            Return WithoutZE
        End Get
        Set(value As Boolean)
            WithoutZE = value
        End Set
    End Property
    ''' <summary>
    ''' Has no setter, but returns the same list object the instance holds, so entries added or
    ''' removed through it change this record directly.
    ''' </summary>
    Public ReadOnly Property Период() As List(Of clPeriodIzuch)
        Get
            Return Period
        End Get
    End Property
End Class
