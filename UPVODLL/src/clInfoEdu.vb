''' <summary>
''' Holds the details of one document and the study data tied to it as twelve strings and one date,
''' each exposed by a property with a public getter and setter. The class computes nothing. Callers
''' fill it either through the thirteen-argument constructor or by setting properties one by one
''' after the parameterless constructor. Several values come in pairs whose names differ only by an
''' ending, and nothing keeps a pair in agreement when one of them changes.
''' </summary>
Public Class clInfoEdu
    Private NameDocIP As String
    Private NameDocRP As String
    Private NumberDoc As String
    Private PorNumber As String
    Private SeriaDoc As String
    ''' <summary>
    ''' Unlike the Date fields in clComis, which default to Date.MinValue, this field defaults to
    ''' the local date at construction time.
    ''' </summary>
    Private dateDoc As Date
    Private OrgDocIP As String
    Private OrgDocTvP As String
    Private codeSpec As String
    Private nameSpec As String
    Private Course As String 'Курс
    Private EduFormIP As String 'Форма обучения
    Private OsnovaIP As String 'Основа обучения

    Public Sub New()
        NameDocIP = ""
        NameDocRP = ""
        NumberDoc = ""
        PorNumber = ""
        SeriaDoc = ""
        ' Now.Date takes the current local time and drops the time of day, so an object built at
        ' 15:30 holds that day at 00:00, and two objects created on either side of midnight get
        ' different dates.
        dateDoc = Now.Date
        OrgDocIP = ""
        OrgDocTvP = ""
        codeSpec = ""
        nameSpec = ""
        Course = ""
        EduFormIP = ""
        OsnovaIP = ""
    End Sub

    ''' <summary>
    ''' The thirteen positional parameters follow field order exactly; swapping two adjacent strings
    ''' still compiles and stores the values in the wrong properties, which named arguments avoid.
    ''' </summary>
    Public Sub New(ByVal vNameDocIP As String, ByVal vNameDocRP As String, ByVal vNumberDoc As String, ByVal vPorNumber As String, ByVal vSeriaDoc As String, ByVal vdateDoc As Date, ByVal vOrgDocIP As String, ByVal vOrgDocTvP As String, ByVal vcodeSpec As String, ByVal vnameSpec As String, ByVal vCourse As String, ByVal vEduFormIP As String, ByVal vOsnovaIP As String)
        NameDocIP = vNameDocIP
        NameDocRP = vNameDocRP
        NumberDoc = vNumberDoc
        PorNumber = vPorNumber
        SeriaDoc = vSeriaDoc
        dateDoc = vdateDoc
        OrgDocIP = vOrgDocIP
        OrgDocTvP = vOrgDocTvP
        codeSpec = vcodeSpec
        nameSpec = vnameSpec
        Course = vCourse
        EduFormIP = vEduFormIP
        OsnovaIP = vOsnovaIP
    End Sub

    Public Property НаименованиеДокумИмП() As String
        Get
            Return NameDocIP
        End Get
        Set(ByVal value As String)
            NameDocIP = value
        End Set
    End Property
    Public Property НаименованиеДокумРдП() As String
        Get
            Return NameDocRP
        End Get
        Set(ByVal value As String)
            NameDocRP = value
        End Set
    End Property
    ''' <summary>
    ''' НомерДокум, ПорядковыйНомерДокум and СерияДокум are separate strings; setting one never
    ''' changes the others.
    ''' </summary>
    Public Property НомерДокум() As String
        Get
            Return NumberDoc
        End Get
        Set(ByVal value As String)
            NumberDoc = value
        End Set
    End Property

    Public Property ПорядковыйНомерДокум() As String
        Get
            Return PorNumber
        End Get
        Set(ByVal value As String)
            PorNumber = value
        End Set
    End Property

    Public Property СерияДокум() As String
        Get
            Return SeriaDoc
        End Get
        Set(ByVal value As String)
            SeriaDoc = value
        End Set
    End Property

    Public Property ДатаДокум() As Date
        Get
            Return dateDoc
        End Get
        Set(ByVal value As Date)
            dateDoc = value
        End Set
    End Property

    ''' <summary>
    ''' The two КемВыданДокум properties are independent fields, so updating one leaves the other
    ''' holding its old text.
    ''' </summary>
    Public Property КемВыданДокумИмП() As String
        Get
            Return OrgDocIP
        End Get
        Set(ByVal value As String)
            OrgDocIP = value
        End Set
    End Property
    Public Property КемВыданДокумТвП() As String
        Get
            Return OrgDocTvP
        End Get
        Set(ByVal value As String)
            OrgDocTvP = value
        End Set
    End Property
    Public Property КодСпецДокум() As String
        Get
            Return codeSpec
        End Get
        Set(ByVal value As String)
            codeSpec = value
        End Set
    End Property
    Public Property НаименованиеСпецДокум() As String
        Get
            Return nameSpec
        End Get
        Set(ByVal value As String)
            nameSpec = value
        End Set
    End Property

    Public Property КурсСтарый() As String
        Get
            Return Course
        End Get
        Set(ByVal value As String)
            Course = value
        End Set
    End Property
    Public Property ФормаОбучСтараяИмП() As String 'Форма обучения стараяИмП
        Get
            Return EduFormIP
        End Get
        Set(ByVal value As String)
            EduFormIP = value
        End Set
    End Property
    Public Property ОсноваОбучСтараяИмП() As String
        Get
            Return OsnovaIP
        End Get
        Set(ByVal value As String)
            OsnovaIP = value
        End Set
    End Property
End Class
