' Builds an in-memory tree over typed dataset rows so that planned workload can be checked against
' the workload spread over sections and periods. NIRPlanItem wraps a plan row and owns NIRTheme
' objects, and each theme owns NIRComponent objects that wrap period rows. Constructors register
' each new child with its parent, so creating a theme or component is enough to link it.
' Components report ZE and hours per course and semester, themes sum them, and plan items sum
' themes and compare the result with planned figures read from the plan's hours rows. NIRTerm
' builds a separate course-to-semester tree that groups plan items and totals them per term.
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Public Class NIRPlanItem
    Public ReadOnly Block As ПланыЦиклыRow = Nothing
    ''' <summary>
    ''' Set only by the three-argument constructor, so top-level items keep Parent as Nothing.
    ''' </summary>
    Public ReadOnly Parent As NIRPlanItem = Nothing
    Public ReadOnly PlanItem As ПланыСтрокиRow = Nothing
    Public ReadOnly PlanItems As New List(Of NIRPlanItem)
    Public ReadOnly Themes As New List(Of NIRTheme)

    Sub New(ByVal b As ПланыЦиклыRow, ByVal pi As ПланыСтрокиRow)
        Block = b
        PlanItem = pi
    End Sub
    ''' <summary>
    ''' The parent must not be Nothing, because the constructor immediately adds this item to the
    ''' parent's PlanItems.
    ''' </summary>
    Sub New(ByVal b As ПланыЦиклыRow, ByVal pi As ПланыСтрокиRow, ByVal parent As NIRPlanItem)
        Block = b
        PlanItem = pi
        Me.Parent = parent
        Me.Parent.AddPlanItem(Me)
    End Sub

    Sub AddTheme(ByVal th As NIRTheme)
        Themes.Add(th)
    End Sub
    Sub AddPlanItem(ByVal pi As NIRPlanItem)
        PlanItems.Add(pi)
    End Sub
    ''' <summary>
    ''' Sums the ZE of every component of every theme regardless of term; with no themes the result
    ''' is 0.
    ''' </summary>
    Function GetZETotal() As Decimal
        If Themes.Count = 0 Then Return 0
        Return Themes.Sum(Function(it) it.GetZETotal())
    End Function
    ''' <summary>
    ''' Passes the term down to each theme, which keeps only components whose course and semester
    ''' both match the term.
    ''' </summary>
    Function GetZEInTerm(ByVal term As NIRTerm) As Decimal
        If Themes.Count = 0 Then Return 0
        Return Themes.Sum(Function(it) it.GetZEInTerm(term))
    End Function
    Function GetHoursTotal() As Decimal
        If Themes.Count = 0 Then Return 0
        Return Themes.Sum(Function(it) it.GetHoursTotal())
    End Function
    Function GetHoursInTerm(ByVal term As NIRTerm) As Decimal
        If Themes.Count = 0 Then Return 0
        Return Themes.Sum(Function(it) it.GetHoursInTerm(term))
    End Function

    ''' <summary>
    ''' Planned whole-plan ZE is read straight from the plan row's ЗЕТфакт field, with a null field
    ''' counting as 0.
    ''' </summary>
    Function GetZETotalByPlan() As Decimal
        Return If(PlanItem.IsЗЕТфактNull(), 0, PlanItem.ЗЕТфакт)
    End Function
    ''' <summary>
    ''' Planned ZE for one term sums Количество over this plan row's child hours rows whose course
    ''' and semester match the term, with КодВидаРаботы 50 and КодТипаЧасов 1; rows with a null
    ''' quantity are skipped. For example, matching rows of 2 and 1.5 give 3.5, and no matching rows
    ''' give 0.
    ''' </summary>
    Function GetZEInTermByPlan(ByVal term As NIRTerm) As Decimal
        Dim row = PlanItem.GetПланыНовыеЧасыRows.Where(Function(h)
                                                           Return h.Курс = term.Course AndAlso h.Семестр = term.Semester AndAlso h.КодВидаРаботы = 50 AndAlso
                                                           h.КодТипаЧасов = 1 AndAlso Not h.IsКоличествоNull()
                                                       End Function)
        If row.Count = 0 Then
            Return 0
        End If
        Return row.Sum(Function(it) it.Количество)
    End Function
    Function GetHoursTotalByPlan() As Decimal
        Return If(PlanItem.IsЧасовПоПлануNull(), 0, PlanItem.ЧасовПоПлану)
    End Function
    ''' <summary>
    ''' Same filter as GetZEInTermByPlan except that КодВидаРаботы is 1000, so it picks the hours
    ''' rows rather than the ZE rows.
    ''' </summary>
    Function GetHoursInTermByPlan(ByVal term As NIRTerm) As Decimal
        Dim row = PlanItem.GetПланыНовыеЧасыRows.Where(Function(h)
                                                           Return h.Курс = term.Course AndAlso h.Семестр = term.Semester AndAlso h.КодВидаРаботы = 1000 AndAlso
                                                           h.КодТипаЧасов = 1 AndAlso Not h.IsКоличествоNull()
                                                       End Function)
        If row.Count = 0 Then
            Return 0
        End If
        Return row.Sum(Function(it) it.Количество)
    End Function

    ''' <summary>
    ''' With term Nothing, whole-plan totals are compared; otherwise only the given term is
    ''' compared, and ze chooses ZE instead of hours. An empty string means the figures agree.
    ''' Example: 108 planned hours against components of 36 and 36 gives 72, which differs from 108,
    ''' so the message ends with "по плану 108 ч.".
    ''' </summary>
    Function GetErrorInfo(ByVal term As NIRTerm, Optional ze As Boolean = False) As String
        Dim por As Decimal = 0
        Dim fact As Decimal = 0
        If term Is Nothing Then
            If ze Then
                por = GetZETotalByPlan()
                fact = GetZETotal()
            Else
                por = GetHoursTotalByPlan()
                fact = GetHoursTotal()
            End If
        Else
            If ze Then
                por = GetZEInTermByPlan(term)
                fact = GetZEInTerm(term)
            Else
                por = GetHoursInTermByPlan(term)
                fact = GetHoursInTerm(term)
            End If
        End If
        ' The comparison is exact Decimal equality, and only the planned value appears in the
        ' message.
        If term Is Nothing AndAlso Not fact = por Then Return "Указанная трудоемкость не соответствует трудоемкости в плане: по плану " & por.ToString() & If(ze, " з.е.", " ч.")
        If term IsNot Nothing AndAlso Not fact = por Then Return "Указанная трудоемкость не соответствует трудоемкости в плане в данном периоде: по плану " & por.ToString() & If(ze, " з.е.", " ч.")
        Return ""

    End Function

    ''' <summary>
    ''' True as soon as any hours row exists for the term's course and semester with КодТипаЧасов 1,
    ''' whatever its work kind or quantity, even a null one; otherwise true only if some component
    ''' of some theme falls in that course and semester.
    ''' </summary>
    Function HasInTerm(ByVal term As NIRTerm) As Boolean
        Dim row = PlanItem.GetПланыНовыеЧасыRows.Where(Function(h)
                                                           Return h.Курс = term.Course AndAlso h.Семестр = term.Semester AndAlso
                                                           h.КодТипаЧасов = 1
                                                       End Function).FirstOrDefault()
        If row IsNot Nothing Then Return True
        Return Me.Themes.Exists(Function(th)
                                    Return th.Components.Exists(Function(nc) nc.Course = term.Course AndAlso nc.Semester = term.Semester)
                                End Function)
    End Function
    Public ReadOnly Property Index As String
        Get
            If Not Me.PlanItem.IsДисциплинаКодNull Then
                Return Me.PlanItem.ДисциплинаКод
            Else
                Return ""
            End If
        End Get
    End Property
    Public ReadOnly Property Name As String
        Get
            If Not Me.PlanItem.IsДисциплинаNull Then
                Return Me.PlanItem.Дисциплина
            Else
                Return ""
            End If
        End Get
    End Property

End Class
''' <summary>
''' Wraps one section row of a plan item; the plan item passed in must not be Nothing, because the
''' constructor adds the theme to its Themes list.
''' </summary>
Public Class NIRTheme

    Public ReadOnly Theme As ПланыРазделыRow = Nothing
    Public ReadOnly PlanItem As NIRPlanItem = Nothing
    Public ReadOnly Components As New List(Of NIRComponent)
    Sub New(ByVal th As ПланыРазделыRow, ByVal npi As NIRPlanItem)
        Theme = th
        PlanItem = npi
        Me.PlanItem.AddTheme(Me)
    End Sub
    ''' <summary>
    ''' Called by the NIRComponent constructor, so components do not need to be added by hand.
    ''' </summary>
    Sub AddComponents(ByVal comp As NIRComponent)
        Components.Add(comp)
    End Sub

    Public ReadOnly Property Name As String
        Get
            If Not Me.Theme.IsНаименованиеNull Then
                Return Me.Theme.Наименование
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property Block As ПланыЦиклыRow
        Get
            Return PlanItem?.Block
        End Get
    End Property

    Public ReadOnly Property NameTheme As String
        Get
            Return If(Theme Is Nothing OrElse Theme.IsНаименованиеNull, "", Theme.Наименование)
        End Get
    End Property
    ''' <summary>
    ''' With no row this yields 0, which is none of the named DataRowState values.
    ''' </summary>
    Public ReadOnly Property State As DataRowState
        Get
            Return If(Theme Is Nothing, Nothing, Theme.RowState)
        End Get
    End Property
    ''' <summary>
    ''' The getter treats a missing row or null Номер as 0, but the setter writes the row directly
    ''' and needs Theme to be set.
    ''' </summary>
    Public Property Number As Integer
        Get
            Return If(Theme Is Nothing OrElse Theme.IsНомерNull, 0, Theme.Номер)
        End Get
        Set(value As Integer)
            Theme.Номер = value
        End Set
    End Property
    ''' <summary>
    ''' Returns False only when there is no row; otherwise it calls DataRow.Delete and returns True,
    ''' and the Components list is not changed.
    ''' </summary>
    Function Delete()
        If Theme Is Nothing Then Return False
        Theme.Delete() : Return True
    End Function
    Function GetZETotal() As Decimal
        If Me.Components.Count = 0 Then Return 0
        Return Me.Components.Sum(Function(it) it.ZE)
    End Function
    ''' <summary>
    ''' Course and semester must both match; `And` evaluates both comparisons, which is harmless
    ''' here because both are plain integer properties.
    ''' </summary>
    Function GetZEInTerm(ByVal term As NIRTerm) As Decimal
        Dim coll = Me.Components.Where(Function(it) it.Course = term.Course And it.Semester = term.Semester)
        If coll.Count = 0 Then Return 0
        Return coll.Sum(Function(it) it.ZE)
    End Function
    Function GetHoursTotal() As Decimal
        If Me.Components.Count = 0 Then Return 0
        Return Me.Components.Sum(Function(it) it.Hours)
    End Function
    Function GetHoursInTerm(ByVal term As NIRTerm) As Decimal
        Dim coll = Me.Components.Where(Function(it) it.Course = term.Course And it.Semester = term.Semester)
        If coll.Count = 0 Then Return 0
        Return coll.Sum(Function(it) it.Hours)
    End Function

End Class
''' <summary>
''' Wraps one period row of a theme, carrying that period's course, semester, ZE, hours, dates and
''' results. Every property falls back to 0, an empty string or an empty date when the row or its
''' field is null.
''' </summary>
Public Class NIRComponent
    Public ReadOnly Theme As NIRTheme = Nothing
    Public ReadOnly ThemePeriod As ПланыРазделыПериодыRow = Nothing
    ''' <summary>
    ''' The theme must not be Nothing, since it is told about this component before the period row
    ''' is stored.
    ''' </summary>
    Sub New(ByVal th As NIRTheme, ByVal per As ПланыРазделыПериодыRow)
        Theme = th
        Theme.AddComponents(Me)
        ThemePeriod = per
    End Sub
    ''' <summary>
    ''' Unlike PlanItem, this reads Theme without a null check.
    ''' </summary>
    Public ReadOnly Property Block As ПланыЦиклыRow
        Get
            Return Theme.Block
        End Get
    End Property
    Public ReadOnly Property PlanItem As ПланыСтрокиRow
        Get
            ' The null-conditional chain returns Nothing when the theme or its plan item is
            ' missing, and the Name properties below turn that into defaults.
            Return Theme?.PlanItem?.PlanItem
        End Get
    End Property
    Public ReadOnly Property NameTheme As String
        Get
            Return Theme.NameTheme
        End Get
    End Property
    Public ReadOnly Property Results As String
        Get
            Return If(ThemePeriod Is Nothing OrElse ThemePeriod.IsРезультатыNull, "", ThemePeriod.Результаты)
        End Get
    End Property
    Public ReadOnly Property Course As Integer
        Get
            Return If(ThemePeriod Is Nothing OrElse ThemePeriod.IsКурсNull, 0, ThemePeriod.Курс)
        End Get
    End Property
    Public ReadOnly Property Semester As Integer
        Get
            Return If(ThemePeriod Is Nothing OrElse ThemePeriod.IsСеместрNull, 0, ThemePeriod.Семестр)
        End Get
    End Property
    Public ReadOnly Property ZE As Single
        Get
            Return If(ThemePeriod Is Nothing OrElse ThemePeriod.IsТрудоемкостьЗЕNull, 0, ThemePeriod.ТрудоемкостьЗЕ)
        End Get
    End Property
    Public ReadOnly Property Hours As Single
        Get
            Return If(ThemePeriod Is Nothing OrElse ThemePeriod.IsТрудоемкостьЧасовNull, 0, ThemePeriod.ТрудоемкостьЧасов)
        End Get
    End Property
    Public ReadOnly Property NameBlock As String
        Get
            Return If(Block Is Nothing OrElse Block.IsЦиклNull, "", Block.Цикл)
        End Get
    End Property
    Public ReadOnly Property Num_Block As Integer
        Get
            Return If(Block Is Nothing OrElse Block.IsНомерNull, 0, Block.Номер)
        End Get
    End Property
    Public ReadOnly Property NamePlanItem As String
        Get
            Return If(PlanItem Is Nothing OrElse PlanItem.IsДисциплинаNull, "", PlanItem.Дисциплина)
        End Get
    End Property
    Public ReadOnly Property Num_PlanItem As Integer
        Get
            Return If(PlanItem Is Nothing OrElse PlanItem.IsНомерNull, 0, PlanItem.Номер)
        End Get
    End Property
    Public ReadOnly Property DateBeg As Date?
        Get
            ' An empty Date? stands for a missing start; the end date follows the same rule.
            Return If(ThemePeriod Is Nothing OrElse ThemePeriod.IsСрокСNull, New Date?(), New Date?(ThemePeriod.СрокС))
        End Get
    End Property
    Public ReadOnly Property DateEnd As Date?
        Get
            Return If(ThemePeriod Is Nothing OrElse ThemePeriod.IsСрокПоNull, New Date?(), New Date?(ThemePeriod.СрокПо))
        End Get
    End Property
    Public ReadOnly Property State As DataRowState
        Get
            Return If(ThemePeriod Is Nothing, Nothing, ThemePeriod.RowState)
        End Get
    End Property
    Function Delete()
        If ThemePeriod Is Nothing Then Return False
        ThemePeriod.Delete() : Return True
    End Function
End Class
''' <summary>
''' A term node is either a course, holding semester nodes in Terms, or a semester with a Parent
''' course. Plan items can be attached to any node, and ZE and Hours fall back to the children when
''' a node has none.
''' </summary>
Public Class NIRTerm

    Protected Friend Parent As NIRTerm = Nothing
    Public ReadOnly Terms As New List(Of NIRTerm)
    Public ReadOnly PlanItems As New List(Of NIRPlanItem)
    Public ReadOnly Num As Integer = 0
    Public ReadOnly IsCourse As Boolean = False

    Sub New(ByVal num As Integer, ByVal isC As Boolean)
        Me.Num = num : Me.IsCourse = isC
    End Sub
    Public ReadOnly Property Name As String
        Get
            Return If(Me.IsCourse, "Курс " & Me.Num, "Семестр " & Me.Num)
        End Get
    End Property

    Public ReadOnly Property Course As Integer
        Get
            ' A semester node reads its course number from Parent, so it must have been added
            ' through AddTerm first. A course node reports Semester 1; for example, semester 3
            ' under course 2 gives Course 2 and Semester 3, while course 2 itself gives Course 2
            ' and Semester 1.
            Return If(Me.IsCourse, Me.Num, Parent.Num)
        End Get
    End Property
    Public ReadOnly Property Semester As Integer
        Get
            Return If(Me.IsCourse, 1, Me.Num)
        End Get
    End Property
    Public Sub AddTerm(ByVal sem As NIRTerm)
        sem.Parent = Me
        Terms.Add(sem)
    End Sub
    Public Sub AddPlanItem(ByVal pi As NIRPlanItem)
        PlanItems.Add(pi)
    End Sub
    ''' <summary>
    ''' Keeps items that have a component in this term or any hours row for this course and
    ''' semester; unlike HasInTerm, no hours-type filter is applied.
    ''' </summary>
    Function GetPlanItemByTerm() As NIRPlanItem()
        Return PlanItems.Where(Function(it) it.Themes.Exists(Function(th) th.Components.Exists(Function(nc) nc.Course = Me.Course AndAlso nc.Semester = Me.Semester) OrElse
                                                             it.PlanItem.GetПланыНовыеЧасыRows.ToList.Exists(Function(h) h.Курс = Me.Course AndAlso h.Семестр = Me.Semester))).ToArray
    End Function

    ''' <summary>
    ''' Own plan items take precedence over children. For example, a course with no items and
    ''' semesters holding 3 and 2 ZE reports 5, and a node with neither items nor children reports
    ''' 0.
    ''' </summary>
    Public ReadOnly Property ZE() As Decimal
        Get
            If PlanItems.Count = 0 Then
                If Terms.Count = 0 Then Return 0
                Return Terms.Sum(Function(it) it.ZE)
            Else
                Return Me.PlanItems.Sum(Function(it) it.GetZEInTerm(Me))
            End If
        End Get
    End Property

    Public ReadOnly Property Hours() As Decimal
        Get
            If PlanItems.Count = 0 Then
                If Terms.Count = 0 Then Return 0
                Return Terms.Sum(Function(it) it.Hours)
            Else
                Return Me.PlanItems.Sum(Function(it) it.GetHoursInTerm(Me))
            End If
        End Get
    End Property

    ''' <summary>
    ''' A course node has data only through its semesters; a semester node asks each of its plan
    ''' items about itself.
    ''' </summary>
    Function HasData() As Boolean
        If Me.IsCourse Then Return Terms.Exists(Function(t) t.HasData())
        Return PlanItems.Exists(Function(pi) pi.HasInTerm(Me))
    End Function

End Class
''' <summary>
''' Holds only a course and semester pair.
''' </summary>
Public Class Term
    Public ReadOnly Course As Integer = 0
    Public ReadOnly Semester As Integer = 0
    Sub New(ByVal c As Integer, ByVal i As Integer)
        Course = c : Semester = i
    End Sub
End Class
''' <summary>
''' Pairs a DevExpress TextBrick with its position and size; note that the constructor takes them in
''' the order x, y, width, height.
''' </summary>
Public Class MyTextBrick
    Public ReadOnly Brick As DevExpress.XtraPrinting.TextBrick
    Public ReadOnly Height As Integer = 0
    Public ReadOnly Width As Integer = 0
    Public ReadOnly X As Integer = 0
    Public ReadOnly Y As Integer = 0
    Sub New(ByVal Brick As DevExpress.XtraPrinting.TextBrick, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        Me.Brick = Brick : Height = h : Width = w : Me.X = x : Me.Y = y
    End Sub
End Class
''' <summary>
''' Integer settings shared through public fields, so any caller can change them for every later
''' user.
''' </summary>
Public Module Delta

    Public standart As Integer = 16
    Public lev2 As Integer = 6
    Public lev3 As Integer = 16
    Public lev4 As Integer = 26
    Public print As Integer = 20

    Public lev2_adapt As Integer = 5
    Public lev3_adapt As Integer = 14
    Public lev4_adapt As Integer = 23
    Public print_adapt As Integer = 0
End Module
