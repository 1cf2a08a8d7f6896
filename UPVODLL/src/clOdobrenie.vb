''' <summary>
''' Stores two strings and a date passed to the constructor and exposes them read-only; the
''' constructor takes them as organ, date, then number.
''' </summary>
Public Class clOdobrenie
    Private Organ As String = ""
    Private Number As String = ""
    ''' <summary>
    ''' The initializer runs for each new instance, so the empty constructor yields the local date
    ''' at creation, with the time at midnight.
    ''' </summary>
    Private dateUtv As Date = Now.Date
    Public Sub New()
    End Sub
    Public Sub New(ByVal vOrgan As String, _
                   ByVal vdateUtv As Date, _
                   ByVal vNumber As String)
        Me.Organ = vOrgan
        Me.dateUtv = vdateUtv
        Me.Number = vNumber
    End Sub
    Public ReadOnly Property КемОдобрен() As String
        Get
            Return Organ
        End Get
    End Property
    Public ReadOnly Property НомерПриказа() As String
        Get
            Return Number
        End Get
    End Property
    Public ReadOnly Property Дата() As Date
        Get
            Return dateUtv
        End Get
    End Property
End Class
