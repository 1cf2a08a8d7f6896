''' <summary>
''' Holds three read-only strings for an organisation, a full name and a position, set by a
''' constructor and returned unchanged.
''' </summary>
Public Class clRabotodate

    Private Organization As String
    Private FIO As String
    Private Dolg As String

    Public Sub New()
        Organization = ""
        FIO = ""
        Dolg = 0
    End Sub

    ''' <summary>
    ''' Stores the three arguments as given; none is checked for Nothing or empty.
    ''' </summary>
    Public Sub New(ByVal vOrganization As String, ByVal vFIO As String, ByVal vDolg As String)
        Organization = vOrganization
        FIO = vFIO
        Dolg = vDolg
    End Sub

    Public ReadOnly Property Организация() As String
        Get
            Return Organization
        End Get
    End Property
    Public ReadOnly Property ФИО() As String
        Get
            Return FIO
        End Get
    End Property
    Public ReadOnly Property Должность() As String
        Get
            Return Dolg
        End Get
    End Property
End Class
