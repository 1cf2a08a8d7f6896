''' <summary>
''' Pairs a name with an abbreviation. Both are read-only after construction, and the parameterless
''' form gives two empty strings.
''' </summary>
Public Class clOrganization

    Private name As String
    Private abbr As String

    Public Sub New()
        name = ""
        abbr = ""
    End Sub

    Public Sub New(ByVal vName As String, ByVal vAbbr As String)
        name = vName
        abbr = vAbbr
    End Sub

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
End Class
