''' <summary>
''' Pairs a number with a chosen conclusion text as a plain mutable holder. The parameterless
''' constructor seeds the defaults, and the second constructor takes both values as given.
''' </summary>
Public Class clAllOsnov
    Private Number As Integer
    Private Osnovanie As String
    ''' <summary>
    ''' A new instance starts numbered 1, not 0, and has an empty conclusion text.
    ''' </summary>
    Public Sub New()
        Number = 1
        Osnovanie = ""
    End Sub

    ''' <summary>
    ''' Both values are stored without checks, so zero, a negative number or Nothing for the text is
    ''' kept exactly as passed.
    ''' </summary>
    Public Sub New(ByVal vNumber As Integer, ByVal vOsnovanie As String)
        Number = vNumber
        Osnovanie = vOsnovanie
    End Sub

    Public Property Номер() As Integer
        Get
            Return Number
        End Get
        Set(ByVal value As Integer)
            Number = value
        End Set
    End Property

    Public Property ВыборЗаключения() As String
        Get
            Return Osnovanie
        End Get
        Set(ByVal value As String)
            Osnovanie = value
        End Set
    End Property
End Class
