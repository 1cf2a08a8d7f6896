''' <summary>
''' Keeps five strings supplied at construction and returns each unchanged through a read-only
''' property; there are no setters, so the values are fixed for the instance's lifetime.
''' </summary>
Public Class clOblProfDeat
    Dim codeObl As String = ""
    Dim nameObl As String = ""
    Dim VdObl As String = ""
    Dim Zad As String = ""
    Dim Obj As String = ""
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The first argument goes to КодОбласти and the second to НаименованиеОбласти, even though the
    ''' assignments are written name first; the fields are independent, so assignment order has no
    ''' effect.
    ''' </summary>
    Public Sub New(ByVal vcode As String, _
                   ByVal vName As String, _
                   ByVal vVdObl As String, _
                   ByVal vZad As String, _
                   ByVal vObj As String)
        Me.nameObl = vName
        Me.codeObl = vcode
        Me.VdObl = vVdObl
        Me.Zad = vZad
        Me.Obj = vObj
    End Sub
    Public ReadOnly Property КодОбласти() As String
        Get
            Return codeObl
        End Get
    End Property
    Public ReadOnly Property НаименованиеОбласти() As String
        Get
            Return nameObl
        End Get
    End Property
    Public ReadOnly Property ТипЗадач() As String
        Get
            Return VdObl
        End Get
    End Property
    Public ReadOnly Property ЗадачиПоТипамЗадач() As String
        Get
            Return Zad
        End Get
    End Property
    Public ReadOnly Property ОбъектыПоТипамЗадач() As String
        Get
            Return Obj
        End Get
    End Property
End Class
