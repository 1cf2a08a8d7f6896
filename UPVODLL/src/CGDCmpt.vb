' Connects a plan's competence grids and tree lists to its data and runs competence import. The
' constructor stores the views and initialises the distribution and PS controls. It then fills the
' lookup editors and applies display settings. The flag properties read and write the plan's
' parameter row. ImportCmpt calls the web service and, if indicator rows exist and no working mode
' is set, asks the user for one. It then passes every competence row to RUP.ImportCmptData,
' refreshes the indicator mode and reports the outcome.
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns

Partial Public Class CGDCmpt

    ''' <summary>Set when the competence tree must keep its vertical scroll on the next refill.</summary>
    Public NeedToSaveScrollVert As Boolean = False
    Private myPlanMod As CPlanModule
    Private PDes As CGD_RUP
    Dim WithEvents fGridList As GridView
    Dim WithEvents fGridObject As GridView
    Dim WithEvents fTreeListDisc As TreeList
    Dim WithEvents fTlCmpList As TreeList
    Dim WithEvents fTlPSCmpList As TreeList
    Private WithEvents oCmptDist As ucCmptDistr
    Private WithEvents oCmptPS As DRANOLOR.ucCmptPS

    Private WithEvents fGridRequire As GridView
    Private WithEvents fGridDesires As GridView

    Private flagPrinting As Boolean = False
    Private KeyNode As Integer
    Private FocusedHandle As Integer = -1
    Private Collapsed As Boolean = False

    ''' <summary>
    ''' Arguments are stored before anything else because SetDataSource reads PDes.Form, GridObject
    ''' and oCmptDist. The distribution control must be initialised before SetDataSource, which
    ''' configures that control's LookUpEditBlock.
    ''' </summary>
    Sub New(ByRef vPlanMod As CPlanModule, ByRef vPDes As CGD_RUP, ByRef vFxGridList As GridView, ByRef vFxGridObject As GridView, ByRef vTreeListDisc As TreeList, ByRef vTlCmptList As TreeList, ByRef vTlPSCmpt As TreeList, ByRef vFxGridRequire As GridView, ByRef vFxGridDesires As GridView)
        myPlanMod = vPlanMod
        PDes = vPDes
        fGridList = vFxGridList
        fGridObject = vFxGridObject
        fTreeListDisc = vTreeListDisc
        fTlCmpList = vTlCmptList
        fTlPSCmpList = vTlPSCmpt
        fGridRequire = vFxGridRequire
        fGridDesires = vFxGridDesires

        ' This is an exact Single comparison, so only an OST of exactly 3.75 widens the competence
        ' code column to 230.
        If myPlanMod.RUP.OST = 3.75F Then
            fTlCmpList.Columns("ШифрКомпетенции").Width = 230
        End If

        oCmptDist = PDes.Form.UcCmptDistr1
        oCmptDist.Init(PDes)

        oCmptPS = PDes.Form.ucCmptPS1
        oCmptPS.Init(myPlanMod.RUP.MyWS)


        ' The tree key counter starts at zero for each new instance.
        KeyNode = 0

        SetDataSource()
        SetGroupSettings()

        ShowHideCmptNote()

        ShowSpecIndicator()

    End Sub

    ''' <summary>
    ''' Only the plan module and the two grid references are released; the other views, controls and
    ''' PDes stay referenced.
    ''' </summary>
    Public Sub Dispose()
        myPlanMod = Nothing
        fGridList = Nothing
        fGridObject = Nothing
    End Sub

    Public ReadOnly Property GridList() As GridView
        Get
            GridList = fGridList
        End Get
    End Property
    Public ReadOnly Property GridObject() As GridView
        Get
            GridObject = fGridObject
        End Get
    End Property
    Public ReadOnly Property TlDisc() As TreeList
        Get
            ' This returns the distribution control's own tree list, not the vTreeListDisc passed
            ' to the constructor.
            TlDisc = oCmptDist.TreeListDisc
        End Get
    End Property
    Public ReadOnly Property TlCmpt() As TreeList
        Get
            TlCmpt = fTlCmpList
        End Get
    End Property
    Public ReadOnly Property TlPSCmpt() As TreeList
        Get
            TlPSCmpt = fTlPSCmpList
        End Get
    End Property
    Public ReadOnly Property CmptDist() As ucCmptDistr
        Get
            CmptDist = oCmptDist
        End Get
    End Property
    Public ReadOnly Property CmptPS() As DRANOLOR.ucCmptPS
        Get
            CmptPS = oCmptPS
        End Get
    End Property
    Public ReadOnly Property GridRequire() As GridView
        Get
            GridRequire = fGridRequire
        End Get
    End Property
    Public ReadOnly Property GridDesires() As GridView
        Get
            GridDesires = fGridDesires
        End Get
    End Property

    ''' <summary>
    ''' Every property below goes through PDes.RUP, so PDes must be set before any of them is read.
    ''' </summary>
    Public ReadOnly Property RUP() As CRUP
        Get
            Return PDes.RUP
        End Get
    End Property
    Public Property IsDetailViewCmpt() As Boolean
        Get
            ' The getters fall back to defaults (True, or -1 for the block option) when the plan
            ' has no parameter row. The setters write to that row directly.
            If RUP.PlanParamRow Is Nothing Then Return True
            IsDetailViewCmpt = RUP.PlanParamRow.FlagDetailViewDistrCmpt
        End Get
        Set(ByVal value As Boolean)
            RUP.PlanParamRow.FlagDetailViewDistrCmpt = value
        End Set
    End Property
    Public Property OptionVisibleBlockCmpt() As Integer
        Get
            If RUP.PlanParamRow Is Nothing Then Return -1
            OptionVisibleBlockCmpt = RUP.PlanParamRow.OptionVisibleBlockCmpt
        End Get
        Set(ByVal value As Integer)
            RUP.PlanParamRow.OptionVisibleBlockCmpt = value
        End Set
    End Property
    Public Property IsVisibleGIAOnlyCmpt() As Boolean
        Get
            If RUP.PlanParamRow Is Nothing Then Return True
            IsVisibleGIAOnlyCmpt = RUP.PlanParamRow.FlagVisibleGIAOnlyCmpt
        End Get
        Set(ByVal value As Boolean)
            RUP.PlanParamRow.FlagVisibleGIAOnlyCmpt = value
        End Set
    End Property
    Public Property IsVisibleKaf() As Boolean
        Get
            If RUP.PlanParamRow Is Nothing Then Return True
            IsVisibleKaf = RUP.PlanParamRow.FlagVisibleDistCmptKaf
        End Get
        Set(ByVal value As Boolean)
            RUP.PlanParamRow.FlagVisibleDistCmptKaf = value
        End Set
    End Property


    ''' <summary>
    ''' Fills the lookup editors for competence types and blocks. It is called once, from the
    ''' constructor.
    ''' </summary>
    Private Sub SetDataSource()
        Dim tb As New DataTable

        tb.Columns.Add("Код", GetType(Integer))
        tb.Columns.Add("Тип")
        tb.Rows.Add(CmptType.ОК, "ОК")
        tb.Rows.Add(CmptType.УК, "УК")
        tb.Rows.Add(CmptType.ОПК, "ОПК")
        tb.Rows.Add(CmptType.ПК, "ПК")
        ' The ПСК type is offered only when the plan's EduSpec flag is set, so the table has four
        ' or five rows.
        If myPlanMod.RUP.EduSpec Then
            tb.Rows.Add(CmptType.ПСК, "ПСК")
        End If

        Dim lui2 As New RepositoryItemLookUpEdit
        lui2.ShowHeader = False
        lui2.ShowFooter = False
        With lui2
            .Columns.Add(New LookUpColumnInfo("Тип"))
            .PopupFormMinSize = New System.Drawing.Size(10, 10)
            .NullText = "-"
            .DataSource = Nothing
            .DataSource = tb
            .ValueMember = "Код"
            .DisplayMember = "Тип"
        End With
        ' One repository item is shared by both type columns, so a change to lui2 shows in both.
        PDes.Form.ClTCmpt.ColumnEdit = lui2
        PDes.Form.ClTypeCmpt.ColumnEdit = lui2
        'Блок компетенций
        Dim luiBlockCmpt As New RepositoryItemLookUpEdit
        ' The competence grid and the distribution block lookup each get their own DataView over
        ' ПланыЦиклы, so sorting or filtering one view leaves the other unchanged.
        Dim BlocksDataView As New DataView(RUP.PlanDS.ПланыЦиклы)
        luiBlockCmpt.DataSource = BlocksDataView
        luiBlockCmpt.DisplayMember = "Номер"
        luiBlockCmpt.ValueMember = "Код"
        GridObject.Columns("КодБлока").ColumnEdit = luiBlockCmpt
        GridObject.Columns("Порядок").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending

        Dim bl As New DataView(myPlanMod.RUP.PlanDS.ПланыЦиклы)
        Dim luiBlock As RepositoryItemLookUpEdit = oCmptDist.LookUpEditBlock
        luiBlock.ShowHeader = False
        luiBlock.ShowFooter = False
        ' Columns.Add appends to the control's existing editor, so running this method a second
        ' time would add the Идентификатор column again.
        luiBlock.Columns.Add(New LookUpColumnInfo("Идентификатор"))
        luiBlock.BestFitMode = BestFitMode.BestFitResizePopup
        luiBlock.NullText = ""
        luiBlock.DataSource = bl
        luiBlock.DisplayMember = "Идентификатор"
        luiBlock.ValueMember = "Код"
    End Sub

    Public Sub ImportCmpt(ByVal clear_data As Boolean)
        ' Import needs an OOP row; without one nothing happens, not even a message.
        If RUP.OOPRow Is Nothing Then Exit Sub
        If clear_data Then
            ' Constraints are switched off so Clear can empty Компетенции without a constraint
            ' check on the way. Turning them back on validates the dataset again.
            RUP.PlanDS.EnforceConstraints = False
            RUP.PlanDS.Компетенции.Clear()
            RUP.PlanDS.EnforceConstraints = True
        End If
        Dim importOk As Boolean = False
        Try
            RUP.MyWS.importCmpt(RUP.MyPlanRow, Nothing)
            importOk = True
        Catch ex As Exception
            MessageBox.Show("Во время выполнения операции произошла ошибка!" + vbNewLine + ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        'working mode
        Dim FlagChangeIndMode As Boolean = False
        ' Rows with a non-null КодРодителя are indicators. The user is asked for a working mode
        ' only when such rows exist and TypeWorkIndicator is still 0.
        If RUP.PlanDS.Компетенции.Select("КодРодителя is not null").Length > 0 And RUP.TypeWorkIndicator = 0 Then
            Dim dlg As New dlgCmptMsg
            If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                RUP.TypeWorkIndicator = dlg.SelectedType
                ' The flag is cleared while the combo index is set and is restored right after.
                RUP.flagAddNewIndicator = False
                PDes.Form.tscmbTypeWorkIndicator.SelectedIndex = RUP.TypeWorkIndicator
                RUP.flagAddNewIndicator = True
                FlagChangeIndMode = True
            Else
                ' Cancelling the dialog ends the import before any row reaches ImportCmptData.
                Exit Sub
            End If
        End If
        ' An ascending sort on КодРодителя puts null parents first, so top-level competences are
        ' handled before their indicators.
        Dim rows() As DataRow = RUP.PlanDS.Компетенции.Select("", "КодРодителя ASC")
        For Each r As dsSOLBEFEN.КомпетенцииRow In rows
            RUP.ImportCmptData(Nothing, r, False)
        Next

        ' The form switches indicator mode if the user just chose a mode, or if indicators exist
        ' and the mode is not empty.
        If FlagChangeIndMode OrElse (RUP.PlanDS.Компетенции.Select("КодРодителя is not null").Length > 0 AndAlso RUP.IndicatorMode <> IndicatorType.empty) Then
            PDes.Form.ChangeIndicatorMode(RUP.IndicatorMode)
        End If
        ' Success is judged by a completed service call and the competency rows processed above.
        If importOk AndAlso rows.Length > 0 Then
            MsgBox("Импорт компетенций выполнен успешно!", MsgBoxStyle.Information, "Сообщение")
        ElseIf importOk Then
            MsgBox("Не найдены компетенции для " + RUP.OOPRow.Шифр + "!", MsgBoxStyle.Information, "Сообщение")
        End If
    End Sub

End Class
