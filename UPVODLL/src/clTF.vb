''' <summary>
''' Holds four read-only strings: an item's code and name, and the code and name returned by
''' КодРодителя and НаименованиеРодителя. clOTF inherits these and adds a child list.
''' </summary>
Public Class clTF

    Private code As String
    Private name As String
    Private CodPS As String
    Private namePS As String

    ''' <summary>
    ''' Sets empty strings. clOTF's parameterless New() calls this implicitly, so it starts with the
    ''' same empty values.
    ''' </summary>
    Public Sub New()
        name = ""
        code = ""
        CodPS = ""
        namePS = ""
    End Sub

    Public Sub New(ByVal vcode As String, ByVal vName As String, ByVal vCodPS As String, ByVal vnamePS As String)
        code = vcode
        name = vName
        CodPS = vCodPS
        namePS = vnamePS
    End Sub

    Public ReadOnly Property Код() As String
        Get
            Return code
        End Get
    End Property
    Public ReadOnly Property Наименование() As String
        Get
            Return name
        End Get
    End Property
    Public ReadOnly Property КодРодителя() As String
        Get
            Return CodPS
        End Get
    End Property
    Public ReadOnly Property НаименованиеРодителя() As String
        Get
            Return namePS
        End Get
    End Property
End Class
