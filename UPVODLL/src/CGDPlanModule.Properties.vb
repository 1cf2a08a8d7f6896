' Holds the fields, constructor and accessors of a plan-module view built on a DevExpress banded
' main grid, a header grid, a footer grid and three child grid views for one module of a plan. The
' constructor stores the plan objects and grids and registers the grids in a keyed collection. It
' derives column indices from the parent plan's control count, then prepares repository editors,
' runs the designer and fixes columns, in that order. The counting properties read column
' visibility from the module's column collections and the plan settings. Their results change
' whenever those flags or the hours-in-weeks mode change.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports FastReport.Utils
Imports FastReport
Imports FastReport.Data
Imports FastReport.Export.Html
Imports FastReport.Design
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils
Imports DevExpress.XtraSpreadsheet
Imports FlexCell
Imports DevExpress.XtraCharts

Partial Public Class CGDPlanModule

#Region "Определения для repositoryitemlookupedit"
    ''' <summary>
    ''' Only this editor and LookUpEditKafNum are declared WithEvents, so their events can be bound
    ''' with Handles clauses; the public lookup editors are open to other code for attaching to grid
    ''' columns.
    ''' </summary>
    Private WithEvents LookUpEditBlock As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Public LookUpEditBlockNum As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Public LookUpEditKaf As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Public LookUpEditNameDisc As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Public LookUpEditLevelDisc As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Public LookUpEditSubjectDisc As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Private WithEvents LookUpEditKafNum As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit

#End Region
    'Выбор всего
    Friend memo As New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend memo2 As New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Private rtCmpt As New DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit
    Private chkSelect As New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Private chkCtrlPereatt As New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Private imageCombo As New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox

    Public visInterH As Boolean = False 'видимость колонок Интерактивных часов
    Public visDistH As Boolean = False 'видимость колонок Доп. часов
    Public visPrPreparingH As Boolean = False 'видимость колонок Действий руководителя при передаче ПЗ НПР

    'True -  Если необходимо при скрытии итогов по блокам скрыть  заголовок выбора контроля при изменении(как в не СГД ПС)
    Private visCtrlSes As Boolean = True

    Friend IsVZChange As Boolean = False

    Public isLeftOrRight As Boolean = False

    Public IsNotUpdateCellStyle As Boolean = False
    Public IsFilterCourse As Boolean = False
    Public IsFilterImestr As Boolean = False
    Public IsFilterSession As Boolean = False

    Public PrintNameView As String = String.Empty

    Friend isUpdateCellStyle As Boolean = False

    Private params As IDictionary(Of String, String)

    ''' <summary>
    ''' Nullable, so it stays without a value until code assigns a lower coefficient bound, while
    ''' the upper bound starts at 1.0.
    ''' </summary>
    Private sngGlobalKoeffMin As Single?
    Friend sngGlobalKoeffMax As Single = 1.0

    Private list As List(Of String) = New List(Of String)

    Public Property Scrolling As Boolean = False
    Private MasterRowStateChecked As Boolean = False

    Public FixedCol As String = Nothing

#Region "Private fields"
    'Коллекция гридов

    Private Upd_GUID As String = ""
    ''' <summary>
    ''' Keyed by grid name and kept sorted; UpdHGUID wraps it so a missing key never raises an
    ''' error.
    ''' </summary>
    Private UpdH_GUID As New SortedDictionary(Of String, String)

    ''' <summary>
    ''' The getter returns an empty string for a grid name with no entry; the setter replaces an
    ''' existing value or adds a new pair, so assigning works for both new and repeated keys.
    ''' </summary>
    Private Property UpdHGUID(gvn As String) As String
        Get
            If UpdH_GUID.ContainsKey(gvn) Then
                Return UpdH_GUID.Item(gvn)
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            If UpdH_GUID.ContainsKey(gvn) Then
                UpdH_GUID.Item(gvn) = value
            Else
                UpdH_GUID.Add(gvn, value)
            End If
        End Set
    End Property

    Public asZaoch As Boolean = False
#End Region

#Region "Constants"
    ''' <summary>
    ''' Declared with Dim, these column positions are per-instance mutable fields rather than
    ''' constants; the constructor derives further positions from ClContr_First.
    ''' </summary>
    Dim CTypeMod As Integer = 1
    Dim CTypeSubMod As Integer = 2
    Dim CIsCheck As Integer = 3
    Dim CInd As Integer = 4
    Dim CName As Integer = 5 ' hidden
    Dim CNumVB As Integer = 6
    Dim ClContr_First As Integer = 7 'Первый контроль
    Dim ClContr_Last As Integer 'Последний контроль 
    Public ModFont As System.Drawing.Font = New System.Drawing.Font("Tahoma", 8)
    Public MainModFont As System.Drawing.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Bold)
    Public DiscFont As System.Drawing.Font = New System.Drawing.Font("Tahoma", 8)
    Public ControlFont As System.Drawing.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Italic)
    Public ModColor As System.Drawing.Color
    Dim CIsSelect As Integer = 1 'строка в которой отображаются флажки
    Dim CIndex As Integer = 2 'По порядку
    Dim ClContr_FirstD As Integer = 12 'Первый контроль в дополнительной строке
    Dim ClContr_LastD As Integer 'Последний контроль 
    ''' <summary>
    ''' Default row height of 18; the constructor raises it to 20 in one indicator mode.
    ''' </summary>
    Dim hRow As Integer = 18 'Высота строки
    Friend ClContrWidth As Integer = 40 'Ширина колонки контроля
    Dim ClColWidth As Integer = 45 'Ширина остальных колонок

#End Region

    ''' <summary>
    ''' Takes the designer ByRef and stores it in PDes before anything reads TabPlan, which goes
    ''' through PDes.Form.
    ''' </summary>
    Public Sub New(ByRef parent_designer As CGD_RUP, ByVal vModPlan As CPlanModule, ByVal vGrid As BandedGridView, ByVal vGridHeader As BandedGridView, ByVal vGridFooter As BandedGridView, ByVal vGridDiscChild1 As GridView, ByVal vGridDiscChild2 As GridView, ByVal vGridDiscChild3 As GridView)
        fModPlan = vModPlan
        fRUP = fModPlan.RUP
        fHoursInW = False
        fColumnsColl = New Collection
        PDes = parent_designer
        FMainGrid = vGrid
        FMainGridHeader = vGridHeader
        FMainGridFooter = vGridFooter
        FGridChild1 = vGridDiscChild1
        FGridChild2 = vGridDiscChild2
        FGridChild3 = vGridDiscChild3
        FMainGridControl = FMainGrid.GridControl
        ' TabPlan depends on PDes being assigned above; moving this line earlier would dereference
        ' an unset designer.
        FVScrollBar = TabPlan.VScrollBar1
        FVScrollBar.SmallChange = 50
        fFlagAllControls = False
        fFlagDetailRowsVis = True
        ' Abbreviated columns are on when either the Sokr or the Indiv setting is true.
        fFlagSokrCol = fRUP.Settings.Sokr Or fRUP.Settings.Indiv
        fHideItogi = False
        fHideItogiBlocks = True
        fFlagEmptyRowsVis = True
        asZaoch = fRUP.asZaochF

        ' Each grid is stored under the string key equal to its Tag, so GridColl(n) and a grid's
        ' Tag name the same view: main grid 1, child grids 2 to 4.
        fGridColl = New Collection
        fGridColl.Add(FMainGrid, "1")
        FMainGrid.Tag = 1
        fGridColl.Add(FGridChild1, "2")
        FGridChild1.Tag = 2
        fGridColl.Add(FGridChild2, "3")
        FGridChild2.Tag = 3
        fGridColl.Add(FGridChild3, "4")
        FGridChild3.Tag = 4

        ' Column indices follow the control columns. With ClContr_First = 7 and 3 controls,
        ' CHinZET is 10, CZETExp 11, CZETFact 12 and ClFirstIm 13.
        CHinZET = ClContr_First + fModPlan.ParentPlan.ControlsColl.Count
        CZETExp = CHinZET + 1
        CZETFact = CZETExp + 1
        ClFirstIm = CZETFact + 1

        ' Uses And, so both sides are always evaluated; row height grows from 18 to 20 only when
        ' TypeWorkIndicator is 2 and IndicatorMode is 1.
        If fRUP.TypeWorkIndicator = 2 And fRUP.IndicatorMode = 1 Then
            hRow = 20
        End If

        ' Repository editors are set up before the designer runs, and UpdateFixedColumns comes
        ' last, after the filter flags below are set.
        InitRepositoryEdit()
        RunDesigner()

        ' Without a parameter row, the three filter flags keep their False defaults.
        If fRUP.PlanParamRow IsNot Nothing Then
            IsFilterCourse = CBool(Main.GetValueIsDBNull(fRUP.PlanParamRow("FlagInfoOnCourses")))
            ' The course filter takes the stored FlagInfoOnCourses value, and IsFilterSession
            ' (when asZaoch is True) or IsFilterImestr (otherwise) takes its negation, so only one
            ' of those two is assigned. For example, a stored True gives IsFilterCourse True and
            ' the other flag False.
            If asZaoch Then
                IsFilterSession = CBool(Not Main.GetValueIsDBNull(fRUP.PlanParamRow("FlagInfoOnCourses")))
            Else
                IsFilterImestr = CBool(Not Main.GetValueIsDBNull(fRUP.PlanParamRow("FlagInfoOnCourses")))
            End If
        End If

        UpdateFixedColumns()
    End Sub

#Region "ColumnsVisible"

#End Region

#Region "Properties"
    ''' <summary>
    '''Доступ к плану по модулю
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PlanMod() As CPlanModule
        Get
            Return fModPlan
        End Get
    End Property

    ''' <summary>
    ''' Reaches the plan control through the parent designer's form, so it needs PDes to be set.
    ''' </summary>
    Public ReadOnly Property TabPlan() As ucPlan
        Get
            Return PDes.Form.UcPlan1
        End Get
    End Property


    Public ReadOnly Property GridColl() As Collection
        Get
            Return Me.fGridColl
        End Get
    End Property

    ''' <summary>
    ''' The integer is turned into a string key, so this looks up by the keys 1 to 4 given in the
    ''' constructor, not by position in the collection; an absent key raises an error.
    ''' </summary>
    Public ReadOnly Property GridColl(ByVal vID As Integer) As GridView
        Get
            Return Me.fGridColl.Item(vID.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Unlike the Dim fields in the Constants region, this is a true constant.
    ''' </summary>
    Public Const ClFirst As Integer = 11 ' Промежуточные аттестация
    Dim CountSummary As Integer = 0
    Public ReadOnly Property MainGrid() As BandedGridView
        Get
            Return FMainGrid
        End Get
    End Property

    Public ReadOnly Property MainGridHeader() As BandedGridView
        Get
            Return FMainGridHeader
        End Get
    End Property

    Public ReadOnly Property MainGridFooter() As BandedGridView
        Get
            Return FMainGridFooter
        End Get
    End Property

    Friend showCtrlFooter As Boolean = False 'для отображения итоговой ведамости контроля сессии

    'Дисциплины или часы в зачетных единицах
    '   вкладка S_HP2  TRUE
    Public Property IsHoursInW() As Boolean
        Get
            Return Me.fHoursInW
        End Get
        Set(ByVal Value As Boolean)
            ' Also writes the value to the plan's ViewHinWeek parameter when a parameter row
            ' exists, so the mode is stored with the plan. CountVisibleVZCol reads IsHoursInW, so
            ' toggling it changes that count.
            Me.fHoursInW = Value
            If fRUP.PlanParamRow IsNot Nothing Then
                fRUP.PlanParamRow("ViewHinWeek") = Value
            End If
        End Set
    End Property

    Public ReadOnly Property MainGridControl() As GridControl
        Get
            Return FMainGridControl
        End Get
    End Property

    Public ReadOnly Property ColumnsColl() As Collection
        Get
            Return Me.fColumnsColl
        End Get
    End Property

    ''' <summary>
    ''' Looks up by column name; check HasColumns first, since Collection.Item raises an error for a
    ''' missing key.
    ''' </summary>
    Public ReadOnly Property ColumnsColl(ByVal vName As String) As CColumn
        Get
            Return CType(Me.fColumnsColl.Item(vName), CColumn)
        End Get
    End Property

    Public ReadOnly Property HasColumns(ByVal vName As String) As Boolean
        Get
            Return Me.fColumnsColl.Contains(vName)
        End Get
    End Property


    ''' <summary>
    ''' As with GridColl, the number becomes a string key, so this finds the column stored under
    ''' that text, not the column at that position.
    ''' </summary>
    Public ReadOnly Property ColumnsColl(ByVal vID As Integer) As CColumn
        Get
            Return CType(Me.fColumnsColl.Item(vID.ToString), CColumn)
        End Get
    End Property

    ''' <summary>
    ''' Returns the Name property of the CColumn stored under the key vName.
    ''' </summary>
    Public ReadOnly Property NameDSCol(ByVal vName As String) As String
        Get
            Return TryCast(Me.fColumnsColl.Item(vName), CColumn).Name
        End Get
    End Property

    ''' <summary>
    ''' Подсчет количества видимых колонок Видов занятий
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CountVisibleVZCol() As Integer
        Get

            ' Each visible item can add up to five columns. Example: a visible item that is IsAud
            ' and IsMain and has HasInter, with VisInterHours True, IsHoursInW False and flagUGU
            ' off, counts 2.
            Dim i As Integer = 0

            If fModPlan.ColumnsVZColl IsNot Nothing Then
                For Each Item As CColumn In fModPlan.ColumnsVZColl

                    'Видимость общих часов по видам занятий
                    If Item.IsVisible And
                       ((Not IsHoursInW) Or
                        ((IsHoursInW) And (Item.IsAud And Item.IsMain))) Then
                        ' In hours-in-weeks mode only items that are both IsAud and IsMain count
                        ' their base column; otherwise every visible item does.
                        i += 1
                    End If

                    'Видимость интерактивных часов по видам занятий
                    If Item.IsVisible AndAlso Item.HasInter AndAlso VisInterHours Then
                        i += 1
                    End If

                    'Видимость д. часов по видам занятий
                    If Item.IsVisible AndAlso Item.HasDistH AndAlso VisDistHours Then
                        i += 1
                    End If

                    'Видимость Действий руководителя при передаче ПЗ НПР по видам занятий
                    If Item.IsVisible AndAlso Item.HasPrPreparing AndAlso VisPrPreparingHours Then
                        i += 1
                    End If

                    'Видимость Унифицированых обозначений учебной деятельности в форме стоимостных единиц
                    If fRUP.flagUGU AndAlso Not fRUP.asZaochF AndAlso Item.IsVisible AndAlso Item.IsMain Then
                        ' Adds one more column per visible main item when flagUGU is set and
                        ' asZaochF is False.
                        i += 1
                    End If
                Next
            End If
            Return i
        End Get
    End Property

    ''' <summary>
    ''' Подсчет количества видимых колонок Видов контроля
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CountVisibleCtrlCol() As Integer
        Get
            ' Counts visible control columns only; a Nothing collection gives 0.
            Dim i As Integer = 0
            If fModPlan.ColumnsCntrColl IsNot Nothing Then
                For Each Item As CColumn In fModPlan.ColumnsCntrColl
                    If Item.IsVisible Then i += 1
                Next
            End If

            Return i
        End Get
    End Property

    ''' <summary>
    ''' Подсчет количества видимых колонок Видов контроля по блоку
    ''' </summary>
    ''' <param name="C">Номер блока</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CountVisibleSession(Optional ByVal C As Integer = 0) As Integer
        Get
            Dim i As Integer = 0
            Dim bVis As Boolean

            ' Counts how many of the block's sessions have at least one visible column. Keys are
            ' numbered across blocks: with CountS = 2 and C = 2, d runs from 1 to 2, giving
            ' suffixes S3 and S4.
            For d As Integer = 1 To fRUP.CountS
                bVis = False

                ' A visible ZET column alone marks the session visible, and the activity-type loop
                ' below is then skipped for it.
                If ColumnsColl("ZET_S" & (((C - 1) * fRUP.CountS) + d).ToString).IsVisible Then
                    bVis = True
                End If

                ' Uses And, so both operands are evaluated. Once any activity-type column for the
                ' suffix is visible, bVis stays True for the rest of the loop.
                If Not (fModPlan.ColumnsVZColl Is Nothing) And Not bVis Then
                    For Each Item As CColumn In fModPlan.ColumnsVZColl
                        If ColumnsColl(Item.Name & "_S" & (((C - 1) * fRUP.CountS) + d).ToString).IsVisible Then
                            bVis = True
                        End If
                    Next
                End If

                ' Each session index adds at most one to the count, however many of its columns
                ' are visible.
                If bVis Then i += 1
            Next
            Return i
        End Get
    End Property

#End Region

#Region "DataFunctions"

    Dim PosXMod As Integer 'Координаты модуля/подмодуля
    Dim PosXBlock As Integer 'Координаты блока
    Dim PosXSemestr As Integer 'Координаты семестра

    ''' <summary>
    '''Возвращает список выделенных строк гридов
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SelectedRowHandle() As Array
        Get
            ' Returns the array reference held in fSelectedRowHandle, so callers see the current
            ' selection rather than a snapshot.
            Return Me.fSelectedRowHandle
        End Get
    End Property

#End Region


End Class
