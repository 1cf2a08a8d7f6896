''' <summary>
''' Holds the settings of one document: its number, the basis text and its case forms, positive and
''' negative decision texts, a header, two notes and three on/off flags for report blocks. Unlike
''' most classes here, every scalar is read-write, so a caller can start from the New() defaults and
''' set values one at a time. Only the case-form list has no setter, yet its contents can still be
''' changed through the list it returns.
''' </summary>
Public Class clOsnov
    'первая строка
    Private Number As Integer
    Private Osnovanie As String
    ''' <summary>
    ''' A list of clListPadeg entries for the basis; the full constructor always puts exactly one
    ''' item in it.
    ''' </summary>
    Private Osnova As List(Of clListPadeg)
    'вторая строка
    Private AnsInfPlus As String    'решение инфина с послезапятой (положительное) 
    Private AnsInfNotPlus As String 'решение инфина с послезапятой (отрицательное)
    'третья строка
    Private Header As String
    'четвертая строка
    Private AnsPlus As Boolean      'запись в начале (= Да) или конце (= Нет)
    Private SolutPlus As String     'решение ученого совета с послезапятой (положительное)
    Private SolutNotPlus As String  'решение ученого совета с послезапятой (отрицательное)
    'последняя строка
    Private Note1 As String
    Private Note2 As String
    'блоки в оконном отчете
    Private Zach As Boolean 'блок с перезачетами
    Private Att As Boolean  'блок с переаттестациями
    Private Dosd As Boolean 'блок с досдачами


    ''' <summary>
    ''' Defaults are number 1, all texts empty, AnsPlus True and all three block flags True, so a
    ''' fresh instance has every block switched on.
    ''' </summary>
    Public Sub New()
        Number = 1
        Osnovanie = ""
        Osnova = New List(Of clListPadeg)
        AnsInfPlus = ""
        AnsInfNotPlus = ""
        Header = ""
        SolutPlus = ""
        SolutNotPlus = ""
        Note1 = ""
        Note2 = ""
        AnsPlus = True
        Zach = True
        Att = True
        Dosd = True
    End Sub
    ''' <summary>
    ''' Arguments come in an order unlike the fields (vHeader before vAnsPlus, and vAnsPlus before
    ''' the decision texts), so positional calls must follow this signature.
    ''' </summary>
    Public Sub New(ByVal vNumber As Integer, ByVal vOsnovanie As String, ByVal vOsnova As clListPadeg, ByVal vHeader As String, _
                   ByVal vAnsPlus As Boolean, ByVal vAnsInfPlus As String, ByVal vAnsInfNotPlus As String, ByVal vSolutPlus As String, _
                   ByVal vSolutNotPlus As String, ByVal vNote1 As String, ByVal vNote2 As String, ByVal vZach As Boolean, _
                   ByVal vAtt As Boolean, ByVal vDosd As Boolean)
        Number = vNumber
        Osnovanie = vOsnovanie
        Osnova = New List(Of clListPadeg)
        ' A Nothing vOsnova is added as an entry, giving a list of count 1 that holds Nothing.
        Osnova.Add(vOsnova)
        AnsInfPlus = vAnsInfPlus
        AnsInfNotPlus = vAnsInfNotPlus
        Header = vHeader
        SolutPlus = vSolutPlus
        SolutNotPlus = vSolutNotPlus
        Note1 = vNote1
        Note2 = vNote2
        AnsPlus = vAnsPlus
        Zach = vZach
        Att = vAtt
        Dosd = vDosd
    End Sub

    Public Property Номер() As Integer
        Get
            Return Number
        End Get
        Set(ByVal value As Integer)
            Number = value
        End Set
    End Property
    Public Property ОснованиеИУП() As String
        Get
            Return Osnovanie
        End Get
        Set(ByVal value As String)
            Osnovanie = value
        End Set
    End Property
    ''' <summary>
    ''' Has no setter, but the returned list is the field itself, so entries can be added or
    ''' replaced through it.
    ''' </summary>
    Public ReadOnly Property ОснованиеПадежи() As List(Of clListPadeg)
        Get
            Return Osnova
        End Get
    End Property
    Public Property ПоложРешИнфин() As String
        Get
            Return AnsInfPlus
        End Get
        Set(ByVal value As String)
            AnsInfPlus = value
        End Set
    End Property
    Public Property ОтрицРешИнфин() As String
        Get
            Return AnsInfNotPlus
        End Get
        Set(ByVal value As String)
            AnsInfNotPlus = value
        End Set
    End Property
    Public Property ЗаголовокДокумента() As String
        Get
            Return Header
        End Get
        Set(ByVal value As String)
            Header = value
        End Set
    End Property
    Public Property ПоложОтветКомиссии() As String
        Get
            Return SolutPlus
        End Get
        Set(ByVal value As String)
            SolutPlus = value
        End Set
    End Property
    Public Property ОтрицОтветКомиссии() As String
        Get
            Return SolutNotPlus
        End Get
        Set(ByVal value As String)
            SolutNotPlus = value
        End Set
    End Property
    Public Property Примечание1() As String
        Get
            Return Note1
        End Get
        Set(ByVal value As String)
            Note1 = value
        End Set
    End Property
    Public Property Примечание2() As String
        Get
            Return Note2
        End Get
        Set(ByVal value As String)
            Note2 = value
        End Set
    End Property
    Public Property ПоложРешениеДаНет() As Boolean
        Get
            Return AnsPlus
        End Get
        Set(ByVal value As Boolean)
            AnsPlus = value
        End Set
    End Property
    ''' <summary>
    ''' The three block flags are independent of each other and of AnsPlus; nothing here stops all
    ''' three from being False at once.
    ''' </summary>
    Public Property ЕстьПерезач() As Boolean
        Get
            Return Zach
        End Get
        Set(ByVal value As Boolean)
            Zach = value
        End Set
    End Property
    Public Property ЕстьПереатт() As Boolean
        Get
            Return Att
        End Get
        Set(ByVal value As Boolean)
            Att = value
        End Set
    End Property
    Public Property ЕстьДосдача() As Boolean
        Get
            Return Dosd
        End Get
        Set(ByVal value As Boolean)
            Dosd = value
        End Set
    End Property

End Class
