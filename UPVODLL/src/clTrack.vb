''' <summary>
''' Specialisation track: department, leader, descriptive texts and the track's disciplines. Every
''' descriptive field, including salary and maximum listeners, is text.
''' </summary>
Public Class clTrack
    Private name As String
    Private CodKaf As String
    Private NameKaf As String
    Private FIOLeader As String
    Private Sfera As String
    Private Dolg As String
    Private Science As String
    Private ZUV As String
    Private DolFunction As String
    Private Karyera As String
    Private Zarplata As String
    Private MaxStud As String
    Private Contact As String
    Private Institute As String
    ''' <summary>
    ''' Both constructors replace this list with a new one, so every track owns a separate,
    ''' non-Nothing list from construction on.
    ''' </summary>
    Private Disc As List(Of clDiscOOPFull) = New List(Of clDiscOOPFull)

    ''' <summary>
    ''' Every text field starts as an empty string rather than Nothing, so callers can compare or
    ''' concatenate the values without null checks; the discipline list starts empty.
    ''' </summary>
    Public Sub New()
        name = ""
        CodKaf = ""
        NameKaf = ""
        FIOLeader = ""
        Sfera = ""
        Dolg = ""
        Science = ""
        ZUV = ""
        DolFunction = ""
        Karyera = ""
        Zarplata = ""
        MaxStud = ""
        Contact = ""
        Institute = ""
        Disc = New List(Of clDiscOOPFull)
    End Sub

    ''' <summary>
    ''' The department code comes before the track name, the reverse of field order. Both are
    ''' strings, so swapping them compiles silently.
    ''' </summary>
    Public Sub New(ByVal vCodKaf As String, ByVal vName As String, ByVal vNameKaf As String, ByVal vFIOLeader As String, ByVal vDisc As clDiscOOPFull, ByVal vSfera As String, ByVal vDolg As String, ByVal vScience As String, ByVal vZUV As String, ByVal vDolFunction As String, ByVal vKaryera As String, ByVal vZarplata As String, ByVal vMaxStud As String, ByVal vContact As String, ByVal vInstitute As String)
        ' Assignments follow field order, not parameter order: for example, the first argument
        ' vCodKaf lands in CodKaf and the second, vName, in name.
        name = vName
        CodKaf = vCodKaf
        NameKaf = vNameKaf
        FIOLeader = vFIOLeader
        Sfera = vSfera
        Dolg = vDolg
        Science = vScience
        ZUV = vZUV
        DolFunction = vDolFunction
        Karyera = vKaryera
        Zarplata = vZarplata
        MaxStud = vMaxStud
        Contact = vContact
        Institute = vInstitute
        ' At most one discipline arrives through the constructor, so a track built this way holds
        ' zero or one item until more are added through Дисциплины.
        Disc = New List(Of clDiscOOPFull)
        ' The track keeps full disciplines (with their competences). Nothing leaves the list empty.
        If vDisc IsNot Nothing Then Disc.Add(vDisc)
    End Sub

    ''' <summary>
    ''' Setters here and below store the value as given, with no trimming or checks; assigning
    ''' Nothing replaces the empty-string default.
    ''' </summary>
    Public Property КодКафедры() As String
        Get
            Return CodKaf
        End Get
        Set(ByVal value As String)
            CodKaf = value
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
    Public Property НаименованиеКафедры() As String
        Get
            Return NameKaf
        End Get
        Set(ByVal value As String)
            NameKaf = value
        End Set
    End Property
    ''' <summary>
    ''' The leader's full name and the leader's contact are separate fields that nothing keeps in
    ''' step.
    ''' </summary>
    Public Property ФИОРуковод() As String
        Get
            Return FIOLeader
        End Get
        Set(ByVal value As String)
            FIOLeader = value
        End Set
    End Property
    Public Property СферыДеятел() As String
        Get
            Return Sfera
        End Get
        Set(ByVal value As String)
            Sfera = value
        End Set
    End Property
    ''' <summary>
    ''' Positions, like the other descriptive texts, are a single string, so any list of several
    ''' values must be joined by the caller.
    ''' </summary>
    Public Property Должности() As String
        Get
            Return Dolg
        End Get
        Set(ByVal value As String)
            Dolg = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only reference only. Disciplines are added to the track through the returned list.
    ''' </summary>
    Public ReadOnly Property Дисциплины() As List(Of clDiscOOPFull)
        Get
            ' Hands out the same list object on every call, so Add, Remove or Clear by a caller
            ' changes this track directly, and nothing copies it.
            Return Disc
        End Get
    End Property
    Public Property ТемаНаучИсслед() As String
        Get
            Return Science
        End Get
        Set(ByVal value As String)
            Science = value
        End Set
    End Property
    Public Property ЗнанУменНавыки() As String
        Get
            Return ZUV
        End Get
        Set(ByVal value As String)
            ZUV = value
        End Set
    End Property
    Public Property ДолжнФункции() As String
        Get
            Return DolFunction
        End Get
        Set(ByVal value As String)
            DolFunction = value
        End Set
    End Property
    Public Property КарьерВозмож() As String
        Get
            Return Karyera
        End Get
        Set(ByVal value As String)
            Karyera = value
        End Set
    End Property
    ''' <summary>
    ''' Salary is kept as text, so any amount, range or currency wording is stored verbatim and
    ''' cannot be summed or compared numerically without parsing.
    ''' </summary>
    Public Property Зарплата() As String
        Get
            Return Zarplata
        End Get
        Set(ByVal value As String)
            Zarplata = value
        End Set
    End Property
    ''' <summary>
    ''' A free-text field, so any limit on listeners is not enforced here.
    ''' </summary>
    Public Property МаксимумСлушателей() As String
        Get
            Return MaxStud
        End Get
        Set(ByVal value As String)
            MaxStud = value
        End Set
    End Property
    Public Property КонтактРуковод() As String
        Get
            Return Contact
        End Get
        Set(ByVal value As String)
            Contact = value
        End Set
    End Property
    ''' <summary>
    ''' Institute is filled only by the constructor's last argument or by this setter; the
    ''' parameterless constructor leaves it empty.
    ''' </summary>
    Public Property Институт() As String
        Get
            Return Institute
        End Get
        Set(ByVal value As String)
            Institute = value
        End Set
    End Property
End Class
