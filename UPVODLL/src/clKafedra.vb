''' <summary>
''' Stores an integer number and three strings behind read-only properties. All four are fixed by
''' the chosen constructor, and nothing in the class changes them afterwards.
''' </summary>
Public Class clKafedra

    Private name As String
    Private abbr As String
    Private number As Integer
    Private ZavFIO As String

    ''' <summary>
    ''' Sets the start values that the field declarations do not give: empty strings and number 0,
    ''' so no property returns Nothing.
    ''' </summary>
    Public Sub New()
        name = ""
        abbr = ""
        number = 0
        ZavFIO = ""
    End Sub

    Public Sub New(ByVal vName As String, ByVal vAbbr As String, ByVal vNumber As Integer, ByVal vZavFIO As String)
        name = vName
        abbr = vAbbr
        number = vNumber
        ZavFIO = vZavFIO
    End Sub

    Public ReadOnly Property Номер() As Integer
        Get
            Return number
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
    Public ReadOnly Property ЗавКафФИО() As String
        Get
            Return ZavFIO
        End Get
    End Property

End Class
