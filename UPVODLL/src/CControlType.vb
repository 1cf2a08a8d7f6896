''' <summary>
''' Describes one form of control or work within a plan: its name strings, its numeric code, its
''' MaxCountInIMestr limit, its main flag and the plan that owns it. Code is the key for both
''' derived values. Caption looks the code up in the parent plan's reference table of work types and
''' falls back to a default caption when no usable row exists. ControlSymbol maps the same code to a
''' one-letter Cyrillic symbol. Changing Code through its setter therefore changes both results. The
''' parent plan must not be Nothing, because Caption reaches through it on every read.
''' </summary>
Public Class CControlType
    Inherits System.Object
    Private fName As String
    Private fInfName As String
    Private fExtShortName As String
    Private fAbbr As String
    Private fCode As Integer
    Private fMaxCountInIMestr As Integer
    ''' <summary>
    ''' Only Caption uses this field, through RUP.PlanDS, so Caption reads whatever dataset the plan
    ''' holds at that moment.
    ''' </summary>
    Private fParentPlan As CPlan
    Private fIsMain As Boolean

    Public Sub New(ByVal vParentPlan As CPlan, _
                   ByVal vName As String, ByVal vInfName As String, ByVal vExtShortName As String, ByVal vAbbr As String, _
                   ByVal vCode As Integer, ByVal vMaxCountInIMestr As Integer, _
                   Optional ByVal vIsMain As Boolean = True)
        fParentPlan = vParentPlan
        fName = vName
        fInfName = vInfName
        fExtShortName = vExtShortName
        fAbbr = vAbbr
        fCode = vCode
        fMaxCountInIMestr = vMaxCountInIMestr
        fIsMain = vIsMain
    End Sub
    Public Property Name() As String
        Get
            Return fName
        End Get
        Set(ByVal Value As String)
            fName = Value
        End Set
    End Property
    Public Property InfName() As String
        Get
            Return fInfName
        End Get
        Set(ByVal Value As String)
            fInfName = Value
        End Set
    End Property
    Public Property ExtShortName() As String
        Get
            Return fExtShortName
        End Get
        Set(ByVal Value As String)
            fExtShortName = Value
        End Set
    End Property
    Public Property Abbr() As String
        Get
            Return fAbbr
        End Get
        Set(ByVal Value As String)
            fAbbr = Value
        End Set
    End Property
    Public Property Code() As Integer
        Get
            Return fCode
        End Get
        Set(ByVal Value As Integer)
            fCode = Value
        End Set
    End Property
    Public Property MaxCountInIMestr() As Integer
        Get
            Return fMaxCountInIMestr
        End Get
        Set(ByVal Value As Integer)
            fMaxCountInIMestr = Value
        End Set
    End Property
    Public Property IsMain() As Boolean
        Get
            Return fIsMain
        End Get
        Set(ByVal Value As Boolean)
            fIsMain = Value
        End Set
    End Property

    ''' <summary>
    ''' The row is found by fCode. A missing row, or a row whose Caption column is DBNull or empty,
    ''' falls through to DefVZCaption. For example, code 7 with no row returns DefVZCaption(7). The
    ''' column is checked through Item and GetStrValueIsDBNull rather than the typed tmpRow.Caption,
    ''' which would throw on DBNull.
    ''' </summary>
    Public ReadOnly Property Caption() As String
        Get
            Dim tmpRow As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow
            tmpRow = fParentPlan.RUP.PlanDS.СправочникВидыРабот.FindByКод(fCode)
            If Not tmpRow Is Nothing AndAlso GetStrValueIsDBNull(tmpRow.Item("Caption")) <> "" Then
                Return tmpRow.Caption
            Else
                Return SOLBEFEN.Global.DefVZCaption(fCode)
            End If
        End Get
    End Property
    ''' текстовые символы форм контроля: для контроля в методах бди
    Public ReadOnly Property ControlSymbol() As String
        Get
            ' Any code not listed below, for example 12 or 0, returns the empty string set here.
            ' The listed codes each map to a different letter, and the order of the Case branches
            ' does not matter.
            ControlSymbol = ""
            Select Case Me.fCode
                Case 1 'Экзамен 
                    ControlSymbol = "э"
                Case 2 'Зачет
                    ControlSymbol = "з"
                Case 5 'Расчетно-графическая работа 
                    ControlSymbol = "р"
                Case 4 'Курсовой проект 
                    ControlSymbol = "п"
                Case 3 'Курсовая работа 
                    ControlSymbol = "о"
                Case 10 'Реферат 
                    ControlSymbol = "ф"
                Case 9 'Контрольная работа 
                    ControlSymbol = "с"
                Case 11 'Индивидуальное домашнее задание 
                    ControlSymbol = "г"
                Case 8 'Методическое пособие 
                    ControlSymbol = "ц"
                Case 6 'Компьютерный практикум 
                    ControlSymbol = "к"
                Case 7 'Коллоквиум 
                    ControlSymbol = "д"
                Case 49 'Выполнение индивидуальных заданий 
                    ControlSymbol = "и"
            End Select
            Return ControlSymbol
        End Get
    End Property
End Class
