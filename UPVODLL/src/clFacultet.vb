''' <summary>
''' Keeps four strings that are set once and then only read through Тип, Наименование, Аббревиатура
''' and ДеканФИО. There are no setters, so a different value needs a new instance.
''' </summary>
Public Class clFacultet

    Private name As String = ""
    Private abbr As String = ""
    Private type As String = ""
    Private dekFIO As String = ""

    ''' <summary>
    ''' Leaves every field at its initializer value, so each property returns an empty string rather
    ''' than Nothing.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal vName As String, ByVal vAbbr As String, ByVal vType As String, ByVal vDekFIO As String)
        name = vName
        abbr = vAbbr
        type = vType
        dekFIO = vDekFIO
    End Sub

    Public ReadOnly Property Тип() As String
        Get
            Return type
        End Get
    End Property
    Public ReadOnly Property Наименование() As String
        Get
            Return name
        End Get
    End Property
    Public ReadOnly Property Аббревиатура() As String
        Get
            Return abbr
        End Get
    End Property
    Public ReadOnly Property ДеканФИО() As String
        Get
            Return dekFIO
        End Get
    End Property

End Class
