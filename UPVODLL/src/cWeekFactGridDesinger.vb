' Lays out a FlexCell grid with a header row and one value row, giving one column to each semester
' of each course, with each cell a locked combo box of selectable weekly hour values. The
' constructor stores the grid, the counts and the plan data, then builds the layout at once in
' RunDesigner. The CellChange handler is detached while the grid is rebuilt and reattached when
' the build is done.
Imports FlexCell


Public Class cWeekFactGridDesinger
    Private FDistribute As cDistributeZET
    Private FMyRUP As CRUP
    Private FCourseCount, FIMestrCount As Integer

    Private WithEvents FGrid As FlexCell.Grid

    ''' <summary>
    ''' RunDesigner runs here, so the grid is fully built when construction returns. vDistribute
    ''' only decides which hour field sets the top of each combo list.
    ''' </summary>
    Public Sub New(vFxGrid As FlexCell.Grid, vCourseCount As Integer, vIMestrCount As Integer, ByRef vDistribute As cDistributeZET, Optional vMyRUP As CRUP = Nothing)
        Me.FGrid = vFxGrid
        Me.FCourseCount = vCourseCount
        Me.FIMestrCount = vIMestrCount
        Me.FDistribute = vDistribute
        Me.FMyRUP = vMyRUP

        RunDesigner()
    End Sub

    Public ReadOnly Property Distribute() As cDistributeZET
        Get
            Return Me.FDistribute
        End Get

    End Property

    Public ReadOnly Property MyRUP() As CRUP
        Get
            Return Me.FMyRUP
        End Get

    End Property

    Public ReadOnly Property Grid() As FlexCell.Grid
        Get
            Return Me.FGrid
        End Get

    End Property

    Public ReadOnly Property CourseCount() As Integer
        Get
            Return Me.FCourseCount
        End Get
    End Property

    Public ReadOnly Property IMestrCount() As Integer
        Get
            Return Me.FIMestrCount
        End Get
    End Property

  


    Private Sub RunDesigner()
        With Me.FGrid
            RemoveHandler_Grid()
            .AutoRedraw = False

            .Rows = 2
            ' Column 0 gets zero width and is hidden, so the data sits in columns 1 to
            ' CourseCount*IMestrCount. For example, 4 courses of 2 semesters give 9 columns, with
            ' data in columns 1 to 8.
            .Cols = Me.CourseCount * Me.IMestrCount + 1

            .Column(0).Width = 0

            For C = 1 To .Cols - 1
                .Column(C).Width = 45
            Next
            'Вывод заголовка - номер семестра
            For C = 1 To .Cols - 1
                ' The header uses the running column index, so it numbers semesters across all
                ' courses (column 3 reads "сем.3").
                .Cell(0, C).Text = "сем." & C
                .Cell(0, C).Font = New Font("Arial", 8)
                .Cell(0, C).FontBold = True
                .Cell(0, C).BackColor = Color.Aquamarine
            Next

            For R = 0 To .Rows - 1
                .Row(R).Height = 25
                For C = 1 To .Cols - 1
                    .Cell(R, C).Alignment = AlignmentEnum.GeneralVC
                Next
            Next


            For N = 1 To CourseCount
                For K = 1 To IMestrCount
                    ' Course N and semester K map to column (N-1)*IMestrCount+K. For example, N=2
                    ' and K=1 with IMestrCount=2 gives column 3.
                    .Column((N - 1) * Me.IMestrCount + K).CellType = CellTypeEnum.ComboBox

                    .ComboBox((N - 1) * Me.IMestrCount + K).Items.Clear()

                    Dim indx As Integer = 0
                    Dim i As Double

                    If Me.Distribute IsNot Nothing Then

                        ' The list runs from 1 up to the current hours plus 2 for the
                        ' correspondence forms, or plus half otherwise. For example, 4 full-time
                        ' hours give items 1 to 6. The step is 1 when TypeHours is zero, and 0.1
                        ' otherwise.
                        Dim lp As Double = FMyRUP.GYP(N)(K).nW_pureT_verPj + If(FMyRUP.ZaochF OrElse FMyRUP.asZaochF, 2, (FMyRUP.GYP(N)(K).nW_pureT_verPj / 2))
                        Dim dl As Double = If(Main.GetValueIsDBNull(CType(FMyRUP.PlanParamRow, DataRow)("TypeHours")) = 0, 1, 0.1)

                        For i = 1 To lp Step dl
                            ' Scaling by 10 and rounding keeps each item at one decimal place,
                            ' even after repeated 0.1 steps.
                            .ComboBox((N - 1) * Me.IMestrCount + K).Items.Add(CInt(10 * i) / 10)
                            indx += 1
                        Next


                    Else

                        Dim lp As Double = MyRUP.GYP(N)(K).nW_T + If(FMyRUP.ZaochF OrElse FMyRUP.asZaochF, 2, (MyRUP.GYP(N)(K).nW_T / 2))
                        Dim dl As Double = If(Main.GetValueIsDBNull(CType(FMyRUP.PlanParamRow, DataRow)("TypeHours")) = 0, 1, 0.1)

                        For i = 1 To lp Step dl
                            .ComboBox((N - 1) * Me.IMestrCount + K).Items.Add(CInt(10 * i) / 10)
                            indx += 1
                        Next

                    End If

                    .ComboBox((N - 1) * Me.IMestrCount + K).Locked = True
                    .ComboBox((N - 1) * Me.IMestrCount + K).AutoComplete = True
                    ' The value row shows the semester's current hours. A zero is shown blank, and
                    ' its column is locked against editing.
                    .Cell(1, (N - 1) * Me.IMestrCount + K).Text = FMyRUP.GYP(N)(K).nW_T

                    If FMyRUP.GYP(N)(K).nW_T = 0 Then
                        .Cell(1, (N - 1) * Me.IMestrCount + K).Text = ""
                        .Column((N - 1) * Me.IMestrCount + K).Locked = True
                    End If

                Next
            Next
            .AutoRedraw = True
            .Refresh()
            AddHandler_Grid()
        End With
    End Sub

    ''' <summary>
    ''' Redraws the grid after a cell change, with the handler detached so the refresh does not call
    ''' it again.
    ''' </summary>
    Private Sub fGrid_CellChange(Sender As Object, e As FlexCell.Grid.CellChangeEventArgs) Handles FGrid.CellChange
        Call RemoveHandler_Grid()
        With Me.FGrid
            .AutoRedraw = False
            .AutoRedraw = True
            .Refresh()
        End With
        Call AddHandler_Grid()
    End Sub
    Private Sub AddHandler_Grid()
        AddHandler Me.FGrid.CellChange, AddressOf fGrid_CellChange
    End Sub
    Private Sub RemoveHandler_Grid()
        RemoveHandler Me.FGrid.CellChange, AddressOf fGrid_CellChange
    End Sub

End Class
