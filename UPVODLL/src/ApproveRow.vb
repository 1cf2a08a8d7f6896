' Wraps an official's row and that official's link row to a plan, and exposes the approval dates,
' order numbers and signatory details used in approval titles. Link-based values fall back to
' Nothing, an empty string or Main.DateTemplate when the link is absent or the field is null.
' Post, Rank and FIO read Person directly. GetFullText assembles these into a signature block for
' tables.
Imports System.Globalization
Imports SOLBEFEN.dsSOLBEFEN

''' <summary>Строка утверждения (подписант + даты + номера)</summary>
Public Class ApproveRow
#Region "Private fields"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Read-only after construction. Every name-related property dereferences it, so those
    ''' properties need a non-null row.
    ''' </summary>
    Public ReadOnly Person As ДолжностныеЛицаRow = Nothing
    ''' <summary>
    ''' Source of all dates and order numbers. When Nothing, those properties return their empty
    ''' results instead of failing.
    ''' </summary>
    Private Link As ДолжЛица_ПланыRow = Nothing

    ''' <summary>Дата согласования/утверждения</summary>
    Default Public ReadOnly Property ApproveDate(typeTitle As Integer) As Date?
        Get
            ' A typeTitle of 0 selects the plain columns, and any other value selects the КУГ
            ' columns. For example, row(1) reads ДатаКУГ. Being the default property, it can be
            ' called as row(0).
            If typeTitle = 0 Then
                ' A stored OLE Automation zero date counts as unset, the same as a null date.
                Return If(Link Is Nothing OrElse Link.IsДатаNull OrElse Link.Дата = Date.FromOADate(0), Nothing, New Date?(Link.Дата))
            Else
                Return If(Link Is Nothing OrElse Link.IsДатаКУГNull OrElse Link.ДатаКУГ = Date.FromOADate(0), Nothing, New Date?(Link.ДатаКУГ))
            End If
        End Get
    End Property

    ''' <summary>Номер приказа согласования/утверждения</summary>
    Public ReadOnly Property ApproveNumOrder(Optional typeTitle As Integer = 0) As String
        Get
            If typeTitle = 0 Then
                Return If(Link Is Nothing OrElse Link.IsНомерПриказаNull, "", Link.НомерПриказа)
            Else
                Return If(Link Is Nothing OrElse Link.IsНомерПриказаКУГNull, "", Link.НомерПриказаКУГ)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Дата согласования/утверждения; пустая заменяется шаблоном даты
    ''' </summary>
    Public ReadOnly Property ApproveDateStr As String
        Get
            ' Uses only the plain Дата column, with no КУГ variant. It is formatted with the ru-RU
            ' long date pattern, whatever the current culture.
            Return If(Link Is Nothing OrElse Link.IsДатаNull OrElse Link.Дата = Date.FromOADate(0), Main.DateTemplate, Link.Дата.ToString("D", CultureInfo.CreateSpecificCulture("ru-RU")))
        End Get
    End Property

    ''' <summary>Дата согласования/утверждения после изменения</summary>
    Public ReadOnly Property ApproveChangeDate(Optional typeTitle As Integer = 0) As Date?
        Get
            If typeTitle = 0 Then
                Return If(Link Is Nothing OrElse Link.IsДатаИзмNull OrElse Link.ДатаИзм = Date.FromOADate(0), Nothing, New Date?(Link.ДатаИзм))
            Else
                Return If(Link Is Nothing OrElse Link.IsДатаКУГИзмNull OrElse Link.ДатаКУГИзм = Date.FromOADate(0), Nothing, New Date?(Link.ДатаКУГИзм))
            End If
        End Get
    End Property

    ''' <summary>Номер приказа согласования/утверждения после изменения</summary>
    Public ReadOnly Property ApproveChangeNumOrder(Optional typeTitle As Integer = 0) As String
        Get
            If typeTitle = 0 Then
                Return If(Link Is Nothing OrElse Link.IsНомерПриказаИзмNull, "", Link.НомерПриказаИзм)
            Else
                Return If(Link Is Nothing OrElse Link.IsНомерПриказаКУГИзмNull, "", Link.НомерПриказаКУГИзм)
            End If
        End Get
    End Property

    Public ReadOnly Property Post As String
        Get
            Return Person.Должность
        End Get
    End Property

    Public ReadOnly Property Rank As String
        Get
            ' A null rank becomes an empty string.
            Return If(Person.IsЗваниеNull, "", Person.Звание)
        End Get
    End Property

    Public ReadOnly Property FIO As String
        Get
            Return Person.ФИО
        End Get
    End Property

#End Region

#Region "Sub inits"

    Public Sub New(pers As ДолжностныеЛицаRow, lnk As ДолжЛица_ПланыRow)
        Person = pers
        Link = lnk
    End Sub

#End Region

#Region "Functions"

    ''' <summary>Вернуть строку приложения для таблиц</summary>
    Public Function GetFullText(HideDateUtv As Boolean) As String
        Dim line As String = ""

        ' Produces the post, then a blank line, then an underscore signature stub followed by the
        ' name. The date is appended after one more blank line unless HideDateUtv is True.
        line += Post & vbCrLf
        line &= vbCrLf & "________ " & FIO
        If Not HideDateUtv Then line &= vbCrLf & vbCrLf & ApproveDateStr

        Return line
    End Function

#End Region

End Class
