''' <summary>
''' Holds one person record: the name parts and the basis as lists of clListPadeg case forms, a
''' short initials string, a sex code, the start course and semester, a group, and a list of
''' clInfoEdu entries. Each list starts with one entry from the full constructor, or empty from
''' New(). The list properties have no setters but return the live lists, so more entries can be
''' added; the scalar values are read-write.
''' </summary>
Public Class clStudent

    Private FirstName As List(Of clListPadeg)
    Private SurName As List(Of clListPadeg)
    Private LastName As List(Of clListPadeg)
    Private FSurNane As String
    Private Sex As Integer
    Private Course As String
    Private Semestr As String
    Private Groop As String
    Private Osnova As List(Of clListPadeg)
    Private LastEdu As List(Of clInfoEdu)

    Public Sub New()
        FirstName = New List(Of clListPadeg)
        SurName = New List(Of clListPadeg)
        LastName = New List(Of clListPadeg)
        FSurNane = ""
        ' Default sex code is 1; no meaning for the codes is defined in this class.
        Sex = 1
        Course = ""
        Semestr = ""
        Groop = ""
        Osnova = New List(Of clListPadeg)
        LastEdu = New List(Of clInfoEdu)
    End Sub

    ''' <summary>
    ''' vFSurNane comes fourth, after the three name parts, and vOsnova and vLastEdu come last, so
    ''' positional calls must keep this order.
    ''' </summary>
    Public Sub New(ByVal vFirstName As clListPadeg, ByVal vSurName As clListPadeg, ByVal vLastName As clListPadeg, ByVal vFSurNane As String, _
                   ByVal vSex As String, ByVal vCourse As String, ByVal vSemestr As String, ByVal vGroop As String, ByVal vOsnova As clListPadeg, ByVal vLastEdu As clInfoEdu)
        FirstName = New List(Of clListPadeg)
        ' Each argument becomes the only entry of a new list; a Nothing argument is kept as a
        ' Nothing entry, giving count 1.
        FirstName.Add(vFirstName)
        SurName = New List(Of clListPadeg)
        SurName.Add(vSurName)
        LastName = New List(Of clListPadeg)
        LastName.Add(vLastName)
        FSurNane = vFSurNane
        Sex = vSex
        Course = vCourse
        Semestr = vSemestr
        Groop = vGroop
        Osnova = New List(Of clListPadeg)
        Osnova.Add(vOsnova)
        LastEdu = New List(Of clInfoEdu)
        LastEdu.Add(vLastEdu)
    End Sub


    ''' <summary>
    ''' Returns the list itself, so changes made through it affect this record.
    ''' </summary>
    Public ReadOnly Property Имя() As List(Of clListPadeg)
        Get
            Return FirstName
        End Get
    End Property
    Public ReadOnly Property Фамилия() As List(Of clListPadeg)
        Get
            Return SurName
        End Get
    End Property
    Public ReadOnly Property Отчество() As List(Of clListPadeg)
        Get
            Return LastName
        End Get
    End Property
    Public Property ИОКратко() As String
        Get
            Return FSurNane
        End Get
        Set(ByVal value As String)
            FSurNane = value
        End Set
    End Property
    Public Property Пол() As Integer
        Get
            Return Sex
        End Get
        Set(ByVal value As Integer)
            Sex = value
        End Set
    End Property
    Public Property КурсНачалаОбуч() As String
        Get
            Return Course
        End Get
        Set(ByVal value As String)
            Course = value
        End Set
    End Property
    Public Property СеместрНачалаОбуч() As String
        Get
            Return Semestr
        End Get
        Set(ByVal value As String)
            Semestr = value
        End Set
    End Property
    Public Property Группа() As String
        Get
            Return Groop
        End Get
        Set(ByVal value As String)
            Groop = value
        End Set
    End Property
    Public ReadOnly Property ОсноваОбучения() As List(Of clListPadeg)
        Get
            Return Osnova
        End Get
    End Property
    Public ReadOnly Property ПредыдущееОбразование() As List(Of clInfoEdu)
        Get
            Return LastEdu
        End Get
    End Property
End Class
