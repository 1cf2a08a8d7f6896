''' <summary>
''' Stores three strings and an integer passed to the constructor and exposes each through a
''' read-only property, so an instance cannot change after creation.
''' </summary>
Public Class clMemberComis
    Dim Dolg As String = ""
    Dim Zvanie As String = ""
    Dim FIO As String = ""
    Dim Number As Integer = 0
    ''' <summary>
    ''' An instance made here keeps empty strings and the number 0 for its whole life.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal vDolg As String, _
                   ByVal vZvanie As String, _
                   ByVal vFIO As String,
                   ByVal vNumber As Integer)
        Me.Dolg = vDolg
        Me.Zvanie = vZvanie
        Me.FIO = vFIO
        Me.Number = vNumber
    End Sub
    Public ReadOnly Property Должность() As String
        Get
            Return Dolg
        End Get
    End Property
    Public ReadOnly Property Звание() As String
        Get
            Return Zvanie
        End Get
    End Property
    Public ReadOnly Property ФИО() As String
        Get
            Return FIO
        End Get
    End Property
    Public ReadOnly Property Номер() As Integer
        Get
            Return Number
        End Get
    End Property
End Class
