''' <summary>
''' One practicum from the plan. It is read-only after construction. Hours, ЗЕ and weeks are stored
''' as text and are not checked against each other.
''' </summary>
Public Class clPractica

    ''' <summary>
    ''' VidPr is an integer code for the kind of practicum. No range is enforced, and the shown code
    ''' gives its values no meaning, so any integer passed to the constructor is kept as is.
    ''' </summary>
    Private VidPr As Integer
    Private code As String
    Private name As String
    Private hAll As String
    Private ZEAll As String
    Private NedAll As String
    Private SpisokSem As String
    Private PlacePr As String
    Private FormPr As String
    Private SpisokComp As String
    Private KafPr As String
    Private Target As String
    Private IsRassedot As Boolean

    Public Sub New()
        ' A default practicum has ВидПрактики 0 and РассредПрактика False.
        VidPr = 0
        ' Every string field starts as an empty string rather than Nothing, so callers of the
        ' parameterless constructor can read any property without a null check.
        code = ""
        name = ""
        hAll = ""
        ZEAll = ""
        NedAll = ""
        SpisokSem = ""
        PlacePr = ""
        FormPr = ""
        SpisokComp = ""
        KafPr = ""
        Target = ""
        IsRassedot = False
    End Sub

    ''' <summary>
    ''' The arguments follow the field order. vSpisokSem and vSpisokComp are single strings, so
    ''' several semesters or competences arrive already joined by the caller.
    ''' </summary>
    Public Sub New(ByVal vVidPr As Integer, ByVal vcode As String, ByVal vname As String, ByVal vhAll As String, ByVal vZEAll As String, _
                   ByVal vNedAll As String, ByVal vSpisokSem As String, ByVal vPlacePr As String, ByVal vFormPr As String, _
                   ByVal vSpisokComp As String, _
                   ByVal vKafPr As String, ByVal vTarget As String, ByVal vIsRassedot As Boolean)

        ' No argument is validated or trimmed. A Nothing passed for a string argument is stored
        ' and later returned as Nothing, unlike the empty-string defaults of the parameterless
        ' constructor.
        VidPr = vVidPr
        code = vcode
        name = vname
        hAll = vhAll
        ZEAll = vZEAll
        NedAll = vNedAll
        SpisokSem = vSpisokSem
        PlacePr = vPlacePr
        FormPr = vFormPr
        SpisokComp = vSpisokComp
        KafPr = vKafPr
        Target = vTarget
        IsRassedot = vIsRassedot

    End Sub

    ''' <summary>
    ''' Each property only returns its backing field. Fields are assigned nowhere but the
    ''' constructors, so a value read here never changes over the object's life.
    ''' </summary>
    Public ReadOnly Property ВидПрактики() As Integer
        Get
            Return VidPr
        End Get
    End Property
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
    Public ReadOnly Property ОбъемЧасов() As String
        Get
            Return hAll
        End Get
    End Property
    Public ReadOnly Property ОбъемЗЕ() As String
        Get
            Return ZEAll
        End Get
    End Property
    Public ReadOnly Property ОбъемНедели() As String
        Get
            Return NedAll
        End Get
    End Property
    ''' <summary>
    ''' Returns the semester list exactly as the caller joined it. The class never splits it, so the
    ''' separator is whatever the caller chose.
    ''' </summary>
    Public ReadOnly Property СписокСеместровПроведения() As String
        Get
            Return SpisokSem
        End Get
    End Property
    Public ReadOnly Property МестоПрактики() As String
        Get
            Return PlacePr
        End Get
    End Property
    Public ReadOnly Property ФормаПроведения() As String
        Get
            Return FormPr
        End Get
    End Property
    ''' <summary>
    ''' Like the semester list, competences come back as one unparsed string in the caller's format.
    ''' </summary>
    Public ReadOnly Property СписокКомпетенций() As String
        Get
            Return SpisokComp
        End Get
    End Property
    Public ReadOnly Property Кафедра() As String
        Get
            Return KafPr
        End Get
    End Property
    Public ReadOnly Property ЦелиЗадачи() As String
        Get
            Return Target
        End Get
    End Property
    ''' <summary>
    ''' Returns the flag given as vIsRassedot, or False for an object built with the parameterless
    ''' constructor.
    ''' </summary>
    Public ReadOnly Property РассредПрактика() As Boolean
        Get
            Return IsRassedot
        End Get
    End Property

End Class
