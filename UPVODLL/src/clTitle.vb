''' <summary>
''' Gathers a ministry string, fixed by the constructor, and nine lists of clListPadeg,
''' clOrganization (twice), clFacultet, clKafedra, clOOP, clUtvergdenie, clOdobrenie and clTypeZad.
''' Every list is created empty in the constructor and exposed through a read-only property. Each
''' property returns the live list, so callers fill the object by calling Add on those lists after
''' construction.
''' </summary>
Public Class clTitle

    Private Ministry As String
    Private NamePeriod As List(Of clListPadeg)
    Private Organization As List(Of clOrganization)
    ''' <summary>
    ''' Uses the same clOrganization type as Organization; the two lists differ only in which
    ''' property a caller uses to reach them.
    ''' </summary>
    Private ChildOrg As List(Of clOrganization)
    Private Faculty As List(Of clFacultet)
    Private Kafedra As List(Of clKafedra)
    Private OOP As List(Of clOOP)
    Private Utv As List(Of clUtvergdenie)
    Private Odobr As List(Of clOdobrenie)
    Private TypeZad As List(Of clTypeZad)

    ''' <summary>
    ''' This is the only constructor, so a ministry string must always be given, and it cannot be
    ''' changed afterwards.
    ''' </summary>
    Public Sub New(ByVal vMinistry As String)
        Ministry = vMinistry
        NamePeriod = New List(Of clListPadeg)
        Organization = New List(Of clOrganization)
        ChildOrg = New List(Of clOrganization)
        Faculty = New List(Of clFacultet)
        Kafedra = New List(Of clKafedra)
        OOP = New List(Of clOOP)
        Utv = New List(Of clUtvergdenie)
        Odobr = New List(Of clOdobrenie)
        TypeZad = New List(Of clTypeZad)
    End Sub

    Public ReadOnly Property Министерство() As String
        Get
            Return Ministry
        End Get
    End Property
    Public ReadOnly Property НаименованиеПериодов() As List(Of clListPadeg)
        Get
            Return NamePeriod
        End Get
    End Property
    ''' <summary>
    ''' Returns the same list on every call, so entries added through it are seen by later reads of
    ''' the same property.
    ''' </summary>
    Public ReadOnly Property Организация() As List(Of clOrganization)
        Get
            Return Organization
        End Get
    End Property
    Public ReadOnly Property Филиал() As List(Of clOrganization)
        Get
            Return ChildOrg
        End Get
    End Property
    Public ReadOnly Property Факультет() As List(Of clFacultet)
        Get
            Return Faculty
        End Get
    End Property
    Public ReadOnly Property Кафедра() As List(Of clKafedra)
        Get
            Return Kafedra
        End Get
    End Property
    Public ReadOnly Property ПараметрыОП() As List(Of clOOP)
        Get
            Return OOP
        End Get
    End Property
    Public ReadOnly Property Утверждение() As List(Of clUtvergdenie)
        Get
            Return Utv
        End Get
    End Property
    Public ReadOnly Property Одобрение() As List(Of clOdobrenie)
        Get
            Return Odobr
        End Get
    End Property
    Public ReadOnly Property ТипыЗадач() As List(Of clTypeZad)
        Get
            Return TypeZad
        End Get
    End Property
End Class
