''' <summary>
''' Класс согласования документов
''' </summary>
Public Class clSoglas
    ''' <summary>
    ''' Together with Dolg, Zvanie and Number, this field is set only by the constructors and
    ''' exposed through read-only properties, so an instance does not change after creation.
    ''' </summary>
    Private FIO As String ''ФИО лица утверждающего либо согласующего документ
    Private Dolg As String ''ФИО должности лица утверждающего/согласующего документ
    Private Zvanie As String ''Звание лица утверждающего/согласующего документ
    Private Number As String ''Номер приказа, дающего право утверждать согласовывать
    Private dateUtv As Date
    ''' <summary>
    ''' Инициализация объекта данные отсутствуют
    ''' </summary>
    Public Sub New()
        FIO = ""
        Dolg = ""
        Zvanie = ""
        ' Now.Date drops the time of day, so the default approval date is today at midnight.
        dateUtv = Now.Date
        Number = ""
    End Sub
    ''' <summary>
    ''' Новый объект - согласующее лицо
    ''' </summary>
    ''' <param name="vFIO">ФИО</param>
    ''' <param name="vDolg">Должность</param>
    ''' <param name="vdateUtv">Дата согласования</param>
    ''' <param name="vZvanie">Звание</param>
    ''' <param name="vNumber">Номер приказа</param>
    Public Sub New(ByVal vFIO As String, ByVal vDolg As String, ByVal vdateUtv As Date, ByVal vZvanie As String, ByVal vNumber As String)
        FIO = vFIO
        Dolg = vDolg
        dateUtv = vdateUtv
        Zvanie = vZvanie
        Number = vNumber
    End Sub
    ''' <summary>
    ''' ФИО согласователя документа
    ''' </summary>
    Public ReadOnly Property ФИО() As String
        Get
            Return FIO
        End Get
    End Property
    ''' <summary>
    ''' Должность согласователя документа
    ''' </summary>
    Public ReadOnly Property Должность() As String
        Get
            Return Dolg
        End Get
    End Property
    ''' <summary>
    ''' Звание согласователя документа
    ''' </summary>
    Public ReadOnly Property Звание() As String
        Get
            Return Zvanie
        End Get
    End Property
    ''' <summary>
    ''' Номер приказа на основании которого согласуются либо утверждаются документы
    ''' </summary>
    Public ReadOnly Property НомерПриказа() As String
        Get
            Return Number
        End Get
    End Property
    ''' <summary>
    ''' Дата согласования документа
    ''' </summary>
    Public ReadOnly Property Дата() As Date
        Get
            Return dateUtv
        End Get
    End Property
End Class
''' <summary>
''' Данные об утверждающем документ лице
''' </summary>
Public Class clUtvergdenie
    Inherits clSoglas

    ''' <summary>
    ''' Both the field initializer and the parameterless constructor create an empty list; the base
    ''' parameterless constructor also runs implicitly, leaving the approver fields empty and the
    ''' date set to today.
    ''' </summary>
    Private Soglas As New List(Of clSoglas)
    Public Sub New()
        Soglas = New List(Of clSoglas)
    End Sub
    Public Sub New(ByVal vFIO As String, ByVal vDolg As String, ByVal vdateUtv As Date, ByVal vZvanie As String, ByVal vNumber As String, ByVal vSoglas As List(Of clSoglas))
        MyBase.New(vFIO, vDolg, vdateUtv, vZvanie, vNumber)
        ' The caller's list object is stored without copying, so later changes to it show through
        ' Согласование, and passing Nothing makes Согласование return Nothing.
        Soglas = vSoglas
    End Sub
    ''' <summary>
    ''' Список согласовавших документ лиц
    ''' </summary>
    Public ReadOnly Property Согласование() As List(Of clSoglas)
        Get
            ' Returns the stored list itself, so callers can add or remove approvers directly.
            Return Soglas
        End Get
    End Property
End Class
''' <summary>
''' Новость
''' </summary>
Public Class cNews

    Private d As Date
    ''' <summary>
    ''' ID is the key that Hide and IsHide match against the semicolon-separated list kept in the
    ''' registry.
    ''' </summary>
    Public ID As String
    Private s_title As String
    Private s_info As String
    Private s_url As String

    Public Sub New()
        ' Unlike clSoglas, the default date here keeps the current time of day.
        d = DateTime.Now
        ID = ""
        s_title = ""
        s_info = ""
        s_url = ""
    End Sub

    Public Property Data() As DateTime
        Get
            Return d
        End Get
        Set(ByVal Value As DateTime)
            d = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return s_title
        End Get
        Set(ByVal Value As String)
            s_title = Value
        End Set
    End Property
    Public Property Info() As String
        Get
            Return s_info
        End Get
        Set(ByVal Value As String)
            s_info = Value
        End Set
    End Property
    Public Property URL() As String
        Get
            Return s_url
        End Get
        Set(ByVal Value As String)
            s_url = Value
        End Set
    End Property

    Public Sub Hide()
        Try
            Dim regNodeUsers As Microsoft.Win32.RegistryKey
            ' The key is opened writable under the current user; if the Setup key does not exist,
            ' the method does nothing.
            regNodeUsers = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup", True)

            If (Not regNodeUsers Is Nothing) Then
                ' When the date value is absent, today's short date is used instead, which makes
                ' the age check below zero days.
                Dim t_date As String = CStr(regNodeUsers.GetValue("HideNewsDate", Date.Now.ToShortDateString))
                Dim t_items As String = CStr(regNodeUsers.GetValue("HideNews", ""))

                Dim dd As Date = Date.Now
                ' If the stored text does not parse, TryParse sets dd to DateTime.MinValue, so the
                ' age exceeds 70 days and the hidden list is reset.
                Date.TryParse(t_date, dd)

                ' The hidden list expires after 70 days: a date stored 80 days ago replaces the
                ' whole list with this ID alone and restarts the period from today, while a date
                ' 10 days ago keeps the list and appends to it.
                If (Now - dd).Days > 70 Then
                    regNodeUsers.SetValue("HideNewsDate", Date.Now.ToShortDateString)
                    regNodeUsers.SetValue("HideNews", Me.ID)
                    regNodeUsers.Close()
                Else
                    ' The date is written only when it already equals today, which in particular
                    ' creates HideNewsDate when it was missing; an older date within 70 days is
                    ' left alone so the period keeps counting from it.
                    If t_date = Date.Now.ToShortDateString Then
                        regNodeUsers.SetValue("HideNewsDate", Date.Now.ToShortDateString)
                    End If
                    ' A semicolon separator is added only when the list is non-empty, so "a"
                    ' becomes "a;b"; the ID is not checked for duplicates and can be appended
                    ' twice.
                    regNodeUsers.SetValue("HideNews", t_items & If(t_items <> "", ";", "") & Me.ID)
                    regNodeUsers.Close()
                End If
            End If
        Catch ex As Exception
            ' Any registry failure, such as lacking write access, is reported to the user instead
            ' of being thrown.
            MessageBox.Show("Не удалось изменить параметры. Вероятно Вы не обладаете необходимыми правами, обратитесь к системному администратору.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Function IsHide() As Boolean
        Try
            Dim regNodeUsers As Microsoft.Win32.RegistryKey
            ' The key is opened read-only, so checking does not need write access.
            regNodeUsers = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
            If (Not regNodeUsers Is Nothing) Then

                Dim t_items As String = CStr(regNodeUsers.GetValue("HideNews", ""))
                If t_items <> "" Then
                    ' Empty entries are dropped, so an empty ID never counts as hidden; the
                    ' comparison is exact and case-sensitive.
                    Dim Ar() As String = t_items.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                    For i As Integer = 0 To Ar.Length - 1
                        If Ar(i) = Me.ID Then
                            regNodeUsers.Close()
                            Return True
                        End If
                    Next
                End If

                regNodeUsers.Close()
            End If
        Catch ex As Exception

        End Try

        ' Reached when the key or list is missing, when no entry matches, or when an exception
        ' occurred and was swallowed.
        Return False
    End Function

End Class
