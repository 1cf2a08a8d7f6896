Imports FlexCell

''' <summary>
''' Lays out the physical-education grid of the distribution dialog: per term of each course the
''' hours (RowChToIMestr) and credits (RowZET), per course whether it is studied (RowCourseStudy),
''' the theory weeks (RowWeek), and in the last column what was transferred (перезачтено). The dialog
''' reads the cells back by these rows and ColFirstCourse + (course - 1) * terms + term - 1.
''' </summary>
Public Class cFizkultGridDesinger
    Protected FDistribute As cDistributeZET
    Protected FPlan As CPlan
    Protected FIsDistribute As Boolean
    Protected FCourseCount, FIMestrCount As Integer
    Protected FZETCourse() As Single
    Protected FStudyInCourse() As Boolean

    Protected WithEvents FGrid As FlexCell.Grid

    Public ReadOnly RowCourse As Integer = 0
    Public ReadOnly RowIMestr As Integer = 1
    Public ReadOnly RowCourseStudy As Integer = 2
    Public ReadOnly RowChToIMestr As Integer = 3
    Public ReadOnly RowZET As Integer = 4
    Public ReadOnly RowWeek As Integer = 5
    Public ReadOnly ColFirstCourse As Integer = 1

    ''' <summary>True once the user has typed credits: they are then kept as typed.</summary>
    Public Property isSelRowZET As Boolean = False

    Public Sub New(ByVal vFxGrid As FlexCell.Grid, ByVal vCourseCount As Integer, ByVal vIMestrCount As Integer, ByVal vDistribute As cDistributeZET, ByVal vIsDistribute As Boolean, ByVal vPlan As CPlan)
        FGrid = vFxGrid
        FCourseCount = vCourseCount
        FIMestrCount = vIMestrCount
        FDistribute = vDistribute
        FIsDistribute = vIsDistribute
        FPlan = vPlan
        ReDim FZETCourse(vCourseCount)
        ReDim FStudyInCourse(vCourseCount)
        For c As Integer = 1 To vCourseCount
            FStudyInCourse(c) = vPlan.isStudyFizkInCourse(c)
            FZETCourse(c) = vPlan.ZETFizkForCourse(c)
        Next
        RunDesigner()
        LoadFromPhizRow()
    End Sub

    Public ReadOnly Property Grid() As FlexCell.Grid
        Get
            Return FGrid
        End Get
    End Property

    Protected ReadOnly Property ColPerezach() As Integer
        Get
            Return ColFirstCourse + FCourseCount * FIMestrCount
        End Get
    End Property

    Protected Function ColTerm(ByVal c As Integer, ByVal i As Integer) As Integer
        Return ColFirstCourse + (c - 1) * FIMestrCount + i - 1
    End Function

    ''' <summary>Credits of physical education in course c.</summary>
    Default Public Property Item(ByVal c As Integer) As Single
        Get
            Return FZETCourse(c)
        End Get
        Set(ByVal value As Single)
            FZETCourse(c) = value
        End Set
    End Property

    Public Property isFizkStudyInCourse(ByVal c As Integer) As Boolean
        Get
            Return FGrid.Cell(RowCourseStudy, ColTerm(c, 1)).BooleanValue
        End Get
        Set(ByVal value As Boolean)
            FStudyInCourse(c) = value
            FGrid.Cell(RowCourseStudy, ColTerm(c, 1)).Text = If(value, "1", "0")
        End Set
    End Property

    ''' <summary>Hours transferred (перезачтено).</summary>
    Public ReadOnly Property ChPhizPerezach() As Integer
        Get
            Return FGrid.Cell(RowChToIMestr, ColPerezach).IntegerValue
        End Get
    End Property

    ''' <summary>Credits transferred (перезачтено).</summary>
    Public ReadOnly Property ZETPhizPerezach() As Single
        Get
            Return FGrid.Cell(RowZET, ColPerezach).SingleValue
        End Get
    End Property

    Protected Overridable Sub RunDesigner()
        With FGrid
            .AutoRedraw = False
            .Rows = RowWeek + 1
            .Cols = ColPerezach + 1
            .FixedRows = RowChToIMestr
            .FixedCols = 1
            .Column(0).Width = 140
            .Cell(RowCourseStudy, 0).Text = "Изучается на курсе"
            .Cell(RowChToIMestr, 0).Text = "Часов"
            .Cell(RowZET, 0).Text = "З.е."
            .Cell(RowWeek, 0).Text = "Недель ТО"
            For c As Integer = 1 To FCourseCount
                .Range(RowCourse, ColTerm(c, 1), RowCourse, ColTerm(c, FIMestrCount)).Merge()
                .Cell(RowCourse, ColTerm(c, 1)).Text = "Курс " & c
                .Range(RowCourseStudy, ColTerm(c, 1), RowCourseStudy, ColTerm(c, FIMestrCount)).Merge()
                .Cell(RowCourseStudy, ColTerm(c, 1)).CellType = CellTypeEnum.CheckBox
                .Cell(RowCourseStudy, ColTerm(c, 1)).Text = If(FStudyInCourse(c), "1", "0")
                For i As Integer = 1 To FIMestrCount
                    .Column(ColTerm(c, i)).Width = 45
                    .Cell(RowIMestr, ColTerm(c, i)).Text = GetStrImestrNum((c - 1) * FIMestrCount + i)
                    .Cell(RowChToIMestr, ColTerm(c, i)).Mask = MaskEnum.Numeric
                    .Cell(RowZET, ColTerm(c, i)).Mask = MaskEnum.Numeric
                    .Cell(RowWeek, ColTerm(c, i)).Locked = True
                Next
            Next
            .Range(RowCourse, ColPerezach, RowIMestr, ColPerezach).Merge()
            .Cell(RowCourse, ColPerezach).Text = "Перезачтено"
            .Column(ColPerezach).Width = 80
            .AutoRedraw = True
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' The hours and credits the physical-education row of the plan already holds.
    ''' </summary>
    Private Sub LoadFromPhizRow()
        If FDistribute Is Nothing OrElse FDistribute.DPhizRow Is Nothing Then Exit Sub
        Dim r As DataRow = FDistribute.DPhizRow
        RemoveHandler_Grid()
        For c As Integer = 1 To FCourseCount
            For i As Integer = 1 To FIMestrCount
                Dim n As Integer = (c - 1) * FIMestrCount + i
                If r.Table.Columns.Contains("ЧасовИтого" & n) Then FGrid.Cell(RowChToIMestr, ColTerm(c, i)).Text = CStr(GetValueIsDBNull(r("ЧасовИтого" & n)))
                If r.Table.Columns.Contains("ZET" & n) Then FGrid.Cell(RowZET, ColTerm(c, i)).Text = CStr(GetValueIsDBNull(r("ZET" & n)))
            Next
        Next
        FGrid.Cell(RowChToIMestr, ColPerezach).Text = CStr(GetValueIsDBNull(r("HoursPereatt")))
        FGrid.Cell(RowZET, ColPerezach).Text = CStr(GetValueIsDBNull(r("ZETPereatt")))
        AddHandler_Grid()
    End Sub

    ''' <summary>
    ''' Shows the study flags and, where credits were set per course, spreads them over its terms.
    ''' </summary>
    Public Sub ReDraw()
        RemoveHandler_Grid()
        With FGrid
            .AutoRedraw = False
            For c As Integer = 1 To FCourseCount
                .Cell(RowCourseStudy, ColTerm(c, 1)).Text = If(FStudyInCourse(c), "1", "0")
                If FZETCourse(c) > 0 AndAlso Not isSelRowZET Then
                    For i As Integer = 1 To FIMestrCount
                        .Cell(RowZET, ColTerm(c, i)).Text = CStr(Math.Round(FZETCourse(c) / FIMestrCount, 2))
                    Next
                End If
                For i As Integer = 1 To FIMestrCount
                    .Column(ColTerm(c, i)).Visible = True
                    .Range(RowChToIMestr, ColTerm(c, i), RowZET, ColTerm(c, i)).Locked = Not FStudyInCourse(c)
                Next
            Next
            .AutoRedraw = True
            .Refresh()
        End With
        AddHandler_Grid()
    End Sub

    ''' <summary>
    ''' Credits of each term from its hours (hours / hours in a credit); isInt rounds them to whole
    ''' credits. Credits the user typed (vIsSelRowZET) are left as they are.
    ''' </summary>
    Public Sub CalculateZETforFiz(ByVal isInt As Boolean, ByVal vIsSelRowZET As Boolean)
        If vIsSelRowZET Then Exit Sub
        Dim hinZet As Integer = FPlan.RUP.Norms.HInZet
        If hinZet <= 0 Then Exit Sub
        RemoveHandler_Grid()
        For c As Integer = 1 To FCourseCount
            Dim sum As Single = 0
            For i As Integer = 1 To FIMestrCount
                Dim z As Single = FGrid.Cell(RowChToIMestr, ColTerm(c, i)).IntegerValue / hinZet
                If isInt Then z = Math.Round(z)
                FGrid.Cell(RowZET, ColTerm(c, i)).Text = CStr(Math.Round(z, 2))
                sum += z
            Next
            FZETCourse(c) = sum
        Next
        AddHandler_Grid()
    End Sub

    ''' <summary>
    ''' Theory weeks of each term, and hours a term cannot hold within maxHinWTO hours a week marked
    ''' red. With equal exam bounds (isEqual) the exam hours minHEx are taken off first.
    ''' </summary>
    Public Sub UpdateWeekIMestr(ByVal isEqual As Boolean, ByVal minHEx As Single, ByVal maxHinWTO As Single, ByVal maxHinWEx As Single)
        If FDistribute Is Nothing Then Exit Sub
        RemoveHandler_Grid()
        For c As Integer = 1 To FCourseCount
            For i As Integer = 1 To FIMestrCount
                Dim weeks As Integer = FDistribute.RUP.GYP(c)(i).nW_T
                FGrid.Cell(RowWeek, ColTerm(c, i)).Text = CStr(weeks)
                Dim hours As Single = FGrid.Cell(RowChToIMestr, ColTerm(c, i)).IntegerValue - If(isEqual, minHEx, 0)
                FGrid.Cell(RowChToIMestr, ColTerm(c, i)).ForeColor = If(maxHinWTO > 0 AndAlso hours > maxHinWTO * weeks, Color.Red, Color.Black)
            Next
        Next
        AddHandler_Grid()
    End Sub

    Private Sub FGrid_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs)
        If e.Row = RowZET AndAlso e.Col < ColPerezach Then isSelRowZET = True
        If e.Row = RowCourseStudy Then
            Dim c As Integer = (e.Col - ColFirstCourse) \ FIMestrCount + 1
            If c >= 1 AndAlso c <= FCourseCount Then
                FStudyInCourse(c) = FGrid.Cell(e.Row, e.Col).BooleanValue
                ReDraw()
            End If
        End If
    End Sub

    Protected Sub AddHandler_Grid()
        AddHandler FGrid.CellChange, AddressOf FGrid_CellChange
    End Sub

    Protected Sub RemoveHandler_Grid()
        RemoveHandler FGrid.CellChange, AddressOf FGrid_CellChange
    End Sub

End Class

''' <summary>
''' The physical-education grid of the part-time distribution dialog (frmParamDistributeZ): the
''' same rows; part-time plans have no weekly limits, so the theory-week row stays hidden.
''' </summary>
Public Class cFizkultGridDesingerZ
    Inherits cFizkultGridDesinger

    Public Sub New(ByVal vFxGrid As FlexCell.Grid, ByVal vCourseCount As Integer, ByVal vIMestrCount As Integer, ByVal vDistribute As cDistributeZET, ByVal vIsDistribute As Boolean, ByVal vPlan As CPlan)
        MyBase.New(vFxGrid, vCourseCount, vIMestrCount, vDistribute, vIsDistribute, vPlan)
        FGrid.Row(RowWeek).Visible = False
    End Sub

End Class
