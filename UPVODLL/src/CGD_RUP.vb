''' <summary>
''' Keeps one curriculum plan (CRUP) and the main form, and builds a set of designer objects, most
''' of them handed form controls, that present the plan's data on the form. The constructor and the
''' RUP setter both go through CreateAndFillDesigners: CreateDesigners rebuilds every designer from
''' the current plan, then LoadToForm fills them in a fixed order while advancing the form's load
''' progress. Rebuilding starts with Dispose, which disposes old designers and also clears the plan
''' and form references, so CreateDesigners saves and restores those two first. Designers receive
''' this object, so they share its plan, form and sibling designers.
''' </summary>
Public Class CGD_RUP

    ''' <summary>
    ''' How the research tab counts labour (CGDNIRAsp.TrudMode): credits or hours.
    ''' </summary>
    Public Enum eTrudMode
        ''' <summary>
        ''' As the zero member, this is the value an eTrudMode variable holds until it is set
        ''' otherwise.
        ''' </summary>
        ZE = 0
        Hours = 1
    End Enum

    ''' <summary>
    ''' ПланыСтроки.ВидОбъекта of a group row (folder) whose members carry ВидОбъекта 3.
    ''' </summary>
    Public Enum enumVObject
        vFolder = 2
    End Enum
    ''' <summary>
    ''' Plan whose data all designers show; while Nothing, CreateAndFillDesigners, CreateDesigners
    ''' and LoadToForm return without doing anything.
    ''' </summary>
    Dim oRUP As CRUP = Nothing
    ''' <summary>
    ''' Form that supplies the controls given to designers and the dLoad progress display; with no
    ''' form, CreateDesigners and LoadToForm also do nothing.
    ''' </summary>
    Dim oForm As frnMain = Nothing

#Region "Designers"
    ''' <summary>
    ''' Each designer stays Nothing until CreateDesigners runs and is replaced by a new instance on
    ''' every rebuild.
    ''' </summary>
    Dim desTitle As CGDTitle = Nothing
    Dim desGYP As CGDGyp = Nothing
    Dim desPlanMod As CGDPlanModule = Nothing
    Dim desKP As CGDKP = Nothing
    Dim desCmpt As CGDCmpt = Nothing
    Dim desPractice As CGDPractice = Nothing
    ''' <summary>
    ''' The three IGA designers are the same class, told apart only by their grid and DIGA_TYPE.
    ''' </summary>
    Dim desIGAGAK As CGDIGA = Nothing
    Dim desIGAGEK As CGDIGA = Nothing
    Dim desIGAVex As CGDIGA = Nothing
    Dim desCourse As CGDPlanCourse = Nothing
    Dim desPivotTbl As CGDPivotTbl = Nothing
    Dim desReduceNew As CGDReduceNew = Nothing
    Dim desPrPreparing As CGDPrPreparing = Nothing
    Dim desDiagramm As CGDDiagramma = Nothing
    Dim desNorm As CGDNorms = Nothing
    Dim desKaf As CGDKaf = Nothing
    Dim desSpec As CGDSpec = Nothing
    Dim desOPStruct As CGDOPStructure = Nothing
    Dim desNIRAsp As CGDNIRAsp = Nothing
#End Region

#Region "Constructors\Destructors"
    ''' <summary>
    ''' The ByRef arguments are only read and stored. If o_rup is Nothing, no designers are built
    ''' and every designer property returns Nothing.
    ''' </summary>
    Public Sub New(ByRef frm As frnMain, ByRef o_rup As CRUP)
        oForm = frm
        oRUP = o_rup
        CreateAndFillDesigners()
    End Sub

    ''' <summary>
    ''' Besides the designers, this clears the plan and form. Form has no setter, so after Dispose a
    ''' later RUP assignment builds nothing, because CreateDesigners needs a form.
    ''' </summary>
    Public Sub Dispose()
        oRUP = Nothing
        oForm = Nothing

        ' The checks let Dispose run when some designers were never created, as on the first
        ' CreateDesigners call.
        If desTitle IsNot Nothing Then desTitle.Dispose()
        If desGYP IsNot Nothing Then desGYP.Dispose()
        If desPlanMod IsNot Nothing Then desPlanMod.Dispose()
        If desKP IsNot Nothing Then desKP.Dispose()
        If desCmpt IsNot Nothing Then desCmpt.Dispose()
        If desPractice IsNot Nothing Then desPractice.Dispose()
        If desIGAGAK IsNot Nothing Then desIGAGAK.Dispose()
        If desIGAGEK IsNot Nothing Then desIGAGEK.Dispose()
        If desIGAVex IsNot Nothing Then desIGAVex.Dispose()
        If desCourse IsNot Nothing Then desCourse.Dispose()
        If desPivotTbl IsNot Nothing Then desPivotTbl.Dispose()
        If desReduceNew IsNot Nothing Then desReduceNew.Dispose()
        If desPrPreparing IsNot Nothing Then desPrPreparing.Dispose()
        If desDiagramm IsNot Nothing Then desDiagramm.Dispose()
        If desNorm IsNot Nothing Then desNorm.Dispose()
        If desKaf IsNot Nothing Then desKaf.Dispose()
        If desSpec IsNot Nothing Then desSpec.Dispose()
        If desOPStruct IsNot Nothing Then desOPStruct.Dispose()
        If desNIRAsp IsNot Nothing Then desNIRAsp.Dispose()

        ' Clearing the fields makes LoadToForm's Nothing check rebuild if designers are needed
        ' again.
        desTitle = Nothing
        desGYP = Nothing
        desPlanMod = Nothing
        desKP = Nothing
        desCmpt = Nothing
        desPractice = Nothing
        desIGAGAK = Nothing
        desIGAGEK = Nothing
        desIGAVex = Nothing
        desCourse = Nothing
        desPivotTbl = Nothing
        desReduceNew = Nothing
        desPrPreparing = Nothing
        desDiagramm = Nothing
        desNorm = Nothing
        desKaf = Nothing
        desSpec = Nothing
        desOPStruct = Nothing
        desNIRAsp = Nothing
    End Sub
#End Region

#Region "Public Subs and Functions"
    ''' <summary>
    ''' Setting a plan rebuilds and refills everything. Setting Nothing leaves the old designers in
    ''' place, since CreateAndFillDesigners exits at once.
    ''' </summary>
    Public Property RUP() As CRUP
        Get
            RUP = oRUP
        End Get
        Set(ByVal Value As CRUP)
            oRUP = Value
            CreateAndFillDesigners()
        End Set
    End Property

    Public ReadOnly Property Form() As frnMain
        Get
            Form = oForm
        End Get
    End Property

    ''' <summary>
    ''' The designer accessors return whatever instance is current. A reference kept from before a
    ''' RUP assignment points to a designer that the rebuild has disposed.
    ''' </summary>
    Public ReadOnly Property DTitle() As CGDTitle
        Get
            DTitle = desTitle
        End Get
    End Property

    Public ReadOnly Property DGYP() As CGDGyp
        Get
            DGYP = desGYP
        End Get
    End Property

    Public ReadOnly Property DOPStruct() As CGDOPStructure
        Get
            DOPStruct = desOPStruct
        End Get
    End Property

    Public ReadOnly Property DPlanModule() As CGDPlanModule
        Get
            DPlanModule = desPlanMod
        End Get
    End Property

    Public ReadOnly Property DKP() As CGDKP
        Get
            DKP = desKP
        End Get
    End Property

    Public ReadOnly Property DCmpt() As CGDCmpt
        Get
            DCmpt = desCmpt
        End Get
    End Property

    Public ReadOnly Property DPractice() As CGDPractice
        Get
            DPractice = desPractice
        End Get
    End Property

    Public ReadOnly Property DIGAGAK() As CGDIGA
        Get
            DIGAGAK = desIGAGAK
        End Get
    End Property

    Public ReadOnly Property DIGAGEK() As CGDIGA
        Get
            DIGAGEK = desIGAGEK
        End Get
    End Property

    Public ReadOnly Property DIGAVex() As CGDIGA
        Get
            DIGAVex = desIGAVex
        End Get
    End Property

    Public ReadOnly Property DCourse() As CGDPlanCourse
        Get
            DCourse = desCourse
        End Get
    End Property

    Public ReadOnly Property DPivotTbl() As CGDPivotTbl
        Get
            DPivotTbl = desPivotTbl
        End Get
    End Property

    Public ReadOnly Property DPrPreparing() As CGDPrPreparing
        Get
            DPrPreparing = desPrPreparing
        End Get
    End Property

    Public ReadOnly Property DReduceNew() As CGDReduceNew
        Get
            DReduceNew = desReduceNew
        End Get
    End Property

    Public ReadOnly Property DDiagramm() As CGDDiagramma
        Get
            DDiagramm = desDiagramm
        End Get
    End Property

    Public ReadOnly Property DNorm() As CGDNorms
        Get
            DNorm = desNorm
        End Get
    End Property

    Public ReadOnly Property DKaf() As CGDKaf
        Get
            DKaf = desKaf
        End Get
    End Property

    Public ReadOnly Property DSpec() As CGDSpec
        Get
            DSpec = desSpec
        End Get
    End Property

    Public ReadOnly Property DNIRAsp() As CGDNIRAsp
        Get
            DNIRAsp = desNIRAsp
        End Get
    End Property


    ''' <summary>
    ''' Rebuilds the designers, then fills the form. Both steps are skipped when there is no plan.
    ''' </summary>
    Sub CreateAndFillDesigners()
        If (oRUP Is Nothing) Then Exit Sub
        Dim rStruct() As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow = Me.oRUP.PlanDS.ПланыВидыДеятельности.Select
        CreateDesigners()
        rStruct = Me.oRUP.PlanDS.ПланыВидыДеятельности.Select
        LoadToForm()
    End Sub

    ''' <summary>
    ''' Discards the existing designers and creates new ones bound to the current plan and form,
    ''' without filling them.
    ''' </summary>
    Sub CreateDesigners()
        If ((oRUP Is Nothing) Or (oForm Is Nothing)) Then Exit Sub
        Dim frmKeep As frnMain = oForm
        Dim rupKeep As CRUP = oRUP
        ' Dispose clears oForm and oRUP as well, so the locals kept above restore them before
        ' anything below uses them.
        Dispose()
        oForm = frmKeep
        oRUP = rupKeep
        Dim ctrFM As System.Windows.Forms.Control
        ' Unlocks and unmerges every cell, fixed row and column included, of each FlexCell grid
        ' that is a direct child of the form, so the new designers start from plain grids. Nested
        ' controls are not visited.
        For Each ctrFM In oForm.Controls
            If (TypeOf (ctrFM) Is FlexCell.Grid) Then
                With CType(ctrFM, FlexCell.Grid)
                    .Range(0, 0, .Rows - 1, .Cols - 1).Locked = False
                    .Range(0, 0, .Rows - 1, .Cols - 1).MergeCells = False
                End With
            End If
        Next

        ' Each designer receives this object. CGDCmpt, CGDPlanCourse and CGDPivotTbl take it as
        ' their second argument, and CGDDiagramma does not take it at all.
        desTitle = New CGDTitle(Me)
        desGYP = New CGDGyp(Me, oRUP.GYP)
        desPlanMod = New CGDPlanModule(Me, oRUP.ModulPlan, oForm.UcPlan1.gridMainModules, oForm.UcPlan1.MainGridHeader, oForm.UcPlan1.MainGridFooter,
                                                        oForm.UcPlan1.gridDiscChild1, oForm.UcPlan1.gridDiscChild2, oForm.UcPlan1.gridDiscChild3)
        desKP = New CGDKP(Me, oRUP.ModulPlan, oForm.gvKP_KR)
        desCmpt = New CGDCmpt(oRUP.ModulPlan, Me, oForm.GridCompetence, oForm.GridObject, oForm.UcCmptDistr1.TreeListDisc, oForm.tlCmptList, oForm.UcPSCmpt1.tlPSCmpt,
                              oForm.UcOrgRequirenments1.gvRequirenments, oForm.UcWishesOfGraduates1.gvWishes)
        desPractice = New CGDPractice(Me, oRUP.ModulPlan, oForm.GridPractices, oForm.GridDistr)

        ' All three share ModulPlan and Diplom. Only the target grid and the DIGA_TYPE differ.
        desIGAGAK = New CGDIGA(Me, oRUP.ModulPlan, oRUP.Diplom, oForm.gridGAK, DIGA_TYPE.ГАК)
        desIGAGEK = New CGDIGA(Me, oRUP.ModulPlan, oRUP.Diplom, oForm.gridGExK, DIGA_TYPE.ГЭК)
        desIGAVex = New CGDIGA(Me, oRUP.ModulPlan, oRUP.Diplom, oForm.gridVEx, DIGA_TYPE.Вуз)
        desCourse = New CGDPlanCourse(oRUP.ModulPlan, Me, oForm.UcPlanCourse1.gridСoursePivotTbl)
        ' The last argument is True only when the plan's OST equals 3.
        desPivotTbl = New CGDPivotTbl(oRUP, Me, oForm.UcPivotTbl1.gridPivotTbl, RUP.OST = 3)
        desReduceNew = New CGDReduceNew(Me, oRUP, oForm.GridViewReduce)
        desPrPreparing = New CGDPrPreparing(Me, oRUP, oForm.UcPrPrepHours1.GridViewPrPrep)

        desDiagramm = New CGDDiagramma(oRUP.Plan, oForm.gridDC)
        desNorm = New CGDNorms(oRUP.Norms, oForm, Me)
        desKaf = New CGDKaf(Me, oRUP, oForm.UcKaf1.GridKafedry)
        desSpec = New CGDSpec(Me)
        desOPStruct = New CGDOPStructure(Me, oForm.UcOOPStruct1.gvOPStructure)
        desNIRAsp = New CGDNIRAsp(Me, oForm.UcNIRAsp1.tNIR)
    End Sub

    ''' <summary>
    ''' Fills every section of the form from the designers, moving the load progress forward before
    ''' each section.
    ''' </summary>
    Sub LoadToForm()
        If ((oRUP Is Nothing) Or (oForm Is Nothing)) Then Exit Sub
        ' If any designer in this check is missing, all designers are rebuilt before any filling
        ' starts.
        If ((desTitle Is Nothing) Or (desGYP Is Nothing) Or (desPlanMod Is Nothing) Or (desKP Is Nothing) Or (desCmpt Is Nothing) Or (desPractice Is Nothing) Or
            (desIGAGAK Is Nothing) Or (desIGAGAK Is Nothing) Or (desIGAVex Is Nothing) Or
            (desCourse Is Nothing) Or (desPivotTbl Is Nothing) Or
            (desReduceNew Is Nothing) Or (desPrPreparing Is Nothing) Or (desDiagramm Is Nothing) Or (desNorm Is Nothing)) Then CreateDesigners()

        Dim s_Message As String = ""
        ' Each progress message is this prefix plus the section name, e.g. "Заполняем Титул". The
        ' increments passed below add up to 5+10+5+10+10+5+5+5+3 = 58.
        Dim s_Property As String = "Заполняем "

        s_Message = "Титул"
        oForm.dLoad.ProgressIncrease(5, s_Property & s_Message)
        desTitle.FillDataGlobal()

        s_Message = "График"
        oForm.dLoad.ProgressIncrease(10, s_Property & s_Message)
        desGYP.FillData()

        s_Message = "Спец"
        oForm.dLoad.ProgressIncrease(5, s_Property & s_Message)
        ' DSpec is the property over desSpec. It is not in the rebuild check above, so it relies
        ' on CreateDesigners having set it.
        DSpec.FillData()

        s_Message = "План/Дисциплины"
        oForm.dLoad.ProgressIncrease(10, s_Property & s_Message)
        ' Nothing is passed to RefreshGrid, as the one argument for a full grid refresh during
        ' load.
        desPlanMod.RefreshGrid(Nothing)

        s_Message = "Практики"
        oForm.dLoad.ProgressIncrease(10, s_Property & s_Message)
        desPractice.FillData(False)


        s_Message = "ИГА"
        oForm.dLoad.ProgressIncrease(5, s_Property & s_Message)
        ' All three IGA grids are filled with True under a single progress step.
        desIGAGAK.FillData(True)
        desIGAGEK.FillData(True)
        desIGAVex.FillData(True)

        s_Message = "Компетенции"
        oForm.dLoad.ProgressIncrease(5, s_Property & s_Message)
        ' Competences are filled as the list first, honouring the plan's ShowAllCmpt flag, then
        ' per discipline, then the PS tree with False.
        desCmpt.FillDataForList(RUP.ShowAllCmpt)
        desCmpt.FillDataForDisc()
        desCmpt.FillDataCmptPS(False)
        ' Organisation requirements and graduate wishes are filled only for plans where IsCALVOVIO
        ' is set. Each Hide flag is inverted into the show flag the fill methods take.
        If (RUP.IsCALVOVIO) Then
            desCmpt.FillDataOrgRequirenments(Not RUP.HideAllOrgRequirenments)
            desCmpt.FillDataWishesOfGraduates(Not RUP.HideAllWishesOfGraduates)
        End If
        s_Message = "Нормы"
        oForm.dLoad.ProgressIncrease(5, s_Property & s_Message)
        ' Norms load through their own LoadToForm, which is given the whole form at construction.
        desNorm.LoadToForm()

        s_Message = "Кафедры"
        ' Departments come last and have the smallest progress step.
        oForm.dLoad.ProgressIncrease(3, s_Property & s_Message)
        desKaf.RefreshGrid()
    End Sub

#End Region

End Class
