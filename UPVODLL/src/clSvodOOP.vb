''' <summary>
''' Holds totals for three blocks, Б1, Б2 and Б3, each with a value, a minimum and a maximum as
''' strings, plus one Boolean flag, all read-write. Nothing links these parts: the class does not
''' compare a value with its minimum or maximum, nor set the flag from them. A caller that changes
''' one part must keep the others in step.
''' </summary>
Public Class clSvodOOP
    Private zetAllDisc As String    'общее количество ЗЕ в Б1 
    Private zetAllDiscMin As String    'общее количество ЗЕ в Б1 минимум
    Private zetAllDiscMax As String    'общее количество ЗЕ в Б1 максимум
    ''' <summary>
    ''' A Boolean exposed as ЕстьМаксБ1; it is stored as given and not derived from zetAllDiscMax.
    ''' </summary>
    Private zetAllDiscIsMAX As Boolean    'общее количество ЗЕ в Б1 максимум

    Private zetAllPract As String   'общее количество ЗЕ в Б2 
    Private zetAllPractMin As String   'общее количество ЗЕ в Б2 минимум
    Private zetAllPractMax As String   'общее количество ЗЕ в Б2 максимум
    ''' <summary>
    ''' Exposed as ЕстьМаксБ2; only the constructor or that setter changes it.
    ''' </summary>
    Private zetAllPractIsMAX As Boolean   'общее количество ЗЕ в Б2 максимум

    Private zetAllGIA As String     'общее количество ЗЕ в Б3 
    Private zetAllGIAMin As String     'общее количество ЗЕ в Б3 минимум
    Private zetAllGIAMax As String     'общее количество ЗЕ в Б3 максимум
    ''' <summary>
    ''' Exposed as ЕстьМаксБ3, independent of the Б3 minimum and maximum strings.
    ''' </summary>
    Private zetAllGIAtIsMAX As Boolean     'общее количество ЗЕ в Б3 максимум



    ''' <summary>
    ''' Sets all nine amounts to empty strings and the three flags to False, so every ЕстьМакс
    ''' property returns False on a fresh instance.
    ''' </summary>
    Public Sub New()
        zetAllDisc = ""
        zetAllDiscMin = ""
        zetAllDiscMax = ""
        zetAllDiscIsMAX = False

        zetAllPract = ""
        zetAllPractMin = ""
        zetAllPractMax = ""
        zetAllPractIsMAX = False

        zetAllGIA = ""
        zetAllGIAMin = ""
        zetAllGIAMax = ""
        zetAllGIAtIsMAX = False

    End Sub

    ''' <summary>
    ''' Parameters are grouped differently from the fields: first the three block totals, then the
    ''' minimum and maximum for Б1, Б2 and Б3, then the three flags. A positional call New("60",
    ''' "20", "9", ...) therefore sets ЗЕБ1 to "60", ЗЕБ2 to "20" and ЗЕБ3 to "9".
    ''' </summary>
    Public Sub New(ByVal vzetAllDisc As String, ByVal vzetAllPract As String, ByVal vzetAllGIA As String, _
                   ByVal vzetAllDiscMin As String, ByVal vzetAllDiscMax As String, _
                   ByVal vzetAllPractMin As String, ByVal vzetAllPractMax As String, _
                   ByVal vzetAllGIAMin As String, ByVal vzetAllGIAMax As String, _
                   ByVal vzetAllDiscIsMAX As Boolean, ByVal vzetAllPractIsMAX As Boolean, _
                   ByVal vzetAllGIAtIsMAX As Boolean)
        zetAllDisc = vzetAllDisc
        zetAllDiscMin = vzetAllDiscMin
        zetAllDiscMax = vzetAllDiscMax
        zetAllDiscIsMAX = vzetAllDiscIsMAX
        zetAllPract = vzetAllPract
        zetAllPractMin = vzetAllPractMin
        zetAllPractMax = vzetAllPractMax
        zetAllPractIsMAX = vzetAllPractIsMAX
        zetAllGIA = vzetAllGIA
        zetAllGIAMin = vzetAllGIAMin
        zetAllGIAMax = vzetAllGIAMax
        zetAllGIAtIsMAX = vzetAllGIAtIsMAX

    End Sub

    ''' <summary>
    ''' Returns zetAllDisc exactly as stored; with МинЗЕБ1 "54" and МаксЗЕБ1 "66", a value of "70"
    ''' is still kept and returned unchanged.
    ''' </summary>
    Public Property ЗЕБ1() As String
        Get
            Return zetAllDisc
        End Get
        Set(ByVal value As String)
            zetAllDisc = value
        End Set
    End Property
    Public Property МинЗЕБ1() As String
        Get
            Return zetAllDiscMin
        End Get
        Set(ByVal value As String)
            zetAllDiscMin = value
        End Set
    End Property
    Public Property МаксЗЕБ1() As String
        Get
            Return zetAllDiscMax
        End Get
        Set(ByVal value As String)
            zetAllDiscMax = value
        End Set
    End Property
    Public Property ЗЕБ2() As String
        Get
            Return zetAllPract
        End Get
        Set(ByVal value As String)
            zetAllPract = value
        End Set
    End Property
    Public Property МинЗЕБ2() As String
        Get
            Return zetAllPractMin
        End Get
        Set(ByVal value As String)
            zetAllPractMin = value
        End Set
    End Property
    Public Property МаксЗЕБ2() As String
        Get
            Return zetAllPractMax
        End Get
        Set(ByVal value As String)
            zetAllPractMax = value
        End Set
    End Property
    Public Property ЗЕБ3() As String
        Get
            Return zetAllGIA
        End Get
        Set(ByVal value As String)
            zetAllGIA = value
        End Set
    End Property
    Public Property МинЗЕБ3() As String
        Get
            Return zetAllGIAMin
        End Get
        Set(ByVal value As String)
            zetAllGIAMin = value
        End Set
    End Property
    Public Property МаксЗЕБ3() As String
        Get
            Return zetAllGIAMax
        End Get
        Set(ByVal value As String)
            zetAllGIAMax = value
        End Set
    End Property
    Public Property ЕстьМаксБ1() As Boolean
        Get
            Return zetAllDiscIsMAX
        End Get
        Set(ByVal value As Boolean)
            zetAllDiscIsMAX = value
        End Set
    End Property
    Public Property ЕстьМаксБ2() As Boolean
        Get
            Return zetAllPractIsMAX
        End Get
        Set(ByVal value As Boolean)
            zetAllPractIsMAX = value
        End Set
    End Property
    Public Property ЕстьМаксБ3() As Boolean
        Get
            Return zetAllGIAtIsMAX
        End Get
        Set(ByVal value As Boolean)
            zetAllGIAtIsMAX = value
        End Set
    End Property

End Class
