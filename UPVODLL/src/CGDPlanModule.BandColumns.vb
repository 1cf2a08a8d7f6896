' Lays out the bands and columns of the curriculum plan's banded grid views, working on one view
' per call to the single routine here. It fills designer bands with key, control, credit and
' hour-total columns. It then appends generated bands for every course, with nested period and
' session bands and a totals band per course, followed by department, competence and row-number
' bands. Every generated column name joins a kind Name from the plan module's column collections
' with a running period, session or course number, and later steps find columns again only by
' these names. Option Strict Off lets the Object results of IIf pass into the caption and
' field-name arguments without casts. The routine ends by setting merging, view options, sort
' order and block grouping, and these depend on the hidden key columns it adds first.
Option Strict Off
Option Explicit On

Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.views.Grid
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraBars
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports BaseReferences
Imports FastReport
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraBars.Docking2010.Customization
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports FastReport.Export.Pdf
Imports FastReport.Export.RichText
Imports DevExpress.XtraCharts
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports System.Data.SqlClient
Imports DevExpress.XtraRichEdit.Model
Imports UPVODLL.CGDPlanEditModule
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Commands
Imports UPVODLL.CGDRUPMergeModule


Partial Public Class CGDPlanModule

    ''' <summary>
    ''' Builds the bands and columns of one banded view: the main grid, the header or the footer.
    ''' Designer bands named with the view's suffix must already exist. Bands for courses and their
    ''' totals, department, competences and row numbers are created here and appended in that order.
    ''' isSummary makes each column pass its own field name as the sixth argument of
    ''' AddChildColumnInModGrid; otherwise Nothing is passed, a pattern every column below repeats.
    ''' </summary>
    Private Sub RunDesignerBandColumns(ByRef vGrid As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView, Optional isSummary As Boolean = False)

        ' gr is reused in turn for each course band, that course's totals band, and finally the
        ' department, competence and row-number bands. Every reuse comes after the previous band
        ' has already been added, so the earlier band stays in the view.
        Dim gr, grtempInter As GridBand
        ' grTempEx is used only for the two EduSPO_NPO bands, VarMaxBand and VarAudBand. Each one
        ' is added to Bands before the variable is pointed at the next.
        Dim grTempEx As GridBand
        ' The instance created here is never added to the view, because every use below first
        ' assigns a fresh GridBand to grIm.
        Dim grIm As New GridBand()
        ' gridZetBand, like gridTOBand and gridExBand, is only filled in the flagForELNENO branch,
        ' where each period band gets its own new instance.
        Dim gridZetBand As New GridBand()
        Dim gridTOBand, gridExBand As GridBand
        ' addedCol receives the column returned by AddChildColumnInModGrid in the
        ' non-flagForELNENO branch. There it is checked for Nothing before its width is changed.
        Dim addedCol As BandedGridColumn
        ' CountI is the period number within the current course, running from 1 to fRUP.CountI. It
        ' is separate from the period counts read as fRUP.CountI and fModPlan.CountI.
        Dim CountI As Integer
        ' countCheck is set to zero again just before the control-column loop at the end, so that
        ' loop does not start from this value.
        Dim countCheck As Integer = 0
        ' VZColl is a SortedDictionary, so wherever its Values are walked the exam columns come
        ' out in ascending key order.
        Dim VZColl As SortedDictionary(Of Integer, CColumn) = fModPlan.ColumnsAttExVZColl '------s_Ex
        ' The main grid keeps this empty default, since only the header and footer comparisons
        ' below change it.
        Dim IndexLetter As String = ""
        ' flag is True only when none of EduAsp, EduInt and EduOrd is set. It is read only by the
        ' competence visibility below.
        Dim flag As Boolean = (Not fRUP.EduAsp) And (Not fRUP.EduInt) And (Not fRUP.EduOrd)

        ' These helper columns are added hidden and with no band. The grouping and sorting at the
        ' end of this method look them up by name, so they must exist before that block.
        AddChildColumnInModGrid(vGrid, Nothing, "ID", "ID", "Код", Nothing, False, 0)
        ' All nine helper columns go through the same call with a Nothing band and a False visible
        ' argument, so none of them appears in any band.
        AddChildColumnInModGrid(vGrid, Nothing, "IDProfil", "IDProfil", "Профиль", Nothing, False, 0)
        AddChildColumnInModGrid(vGrid, Nothing, "IDPPBlock", "IDPPBlock", "ПраРодительскийБлок", Nothing, False, 0)
        ' The four block key columns share LookUpEditBlockNum as their editor. Their cells, and
        ' the group rows built from them at the end of this method, are therefore rendered through
        ' that editor.
        vGrid.Columns("IDPPBlock").ColumnEdit = Me.LookUpEditBlockNum
        AddChildColumnInModGrid(vGrid, Nothing, "IDParentBlk", "IDParentBlk", "РодительскийБлок", Nothing, False, 0)
        vGrid.Columns("IDParentBlk").ColumnEdit = Me.LookUpEditBlockNum
        AddChildColumnInModGrid(vGrid, Nothing, "IDBlock", "IDBlock", "Блок", Nothing, False, 0)
        vGrid.Columns("IDBlock").ColumnEdit = Me.LookUpEditBlockNum
        AddChildColumnInModGrid(vGrid, Nothing, "SIDPart", "SIDPart", "Часть", Nothing, False, 0)
        vGrid.Columns("SIDPart").ColumnEdit = Me.LookUpEditBlockNum
        AddChildColumnInModGrid(vGrid, Nothing, "VidObject", "VidObject", "ВидОбъекта", Nothing, False, 0)
        ' IsVBlock and IsNotEmpty are not shown, but they are the first two sort keys set at the
        ' end of this method, ahead of Number.
        AddChildColumnInModGrid(vGrid, Nothing, "IsVBlock", "IsVBlock", "-", Nothing, False, 0)
        AddChildColumnInModGrid(vGrid, Nothing, "IsNotEmpty", "IsNotEmpty", "-", Nothing, False, 0)

        ' IndexLetter is appended to every designer band name looked up below. The header and
        ' footer views must carry their own copy of each such band with "H" or "F" after the name,
        ' while the main grid uses the bare names.
        If vGrid Is FMainGridHeader Then IndexLetter = "H"
        ' The comparison is by reference, so any view other than these two keeps the bare names
        ' and must then carry the main grid's designer bands.
        If vGrid Is FMainGridFooter Then IndexLetter = "F"

        ' Inside this With block, unqualified .Item, .Add and .Insert act on vGrid.Bands. Columns
        ' are reached through vGrid.Columns or through a band's own Columns collection.
        With vGrid.Bands

            ' With TypeHours equal to 1 only the caption of the hours band changes, and the
            ' columns stay the same.
            If GetValueIsDBNull(PlanMod.RUP.PlanParamRow.Item("TypeHours")) = 1 Then .Item("gridHoursBand" & IndexLetter).Caption = "Итого астр.часов"

            ' The adaptation icon column exists only on the main grid, not on the header or footer
            ' views.
            If IndexLetter = "" Then
                ' grAdaptBand is looked up without IndexLetter because only the main grid reaches
                ' this branch, so only the main grid needs a band of that name.
                AddChildColumnInModGrid(vGrid, .Item("grAdaptBand"), "Adaptation", "TypeImgAdaptOnline", "-", Nothing, False, 0)
                ' Band width 17 with FixedWidth, together with column MinWidth and Width also at
                ' 17, holds the icon column at exactly 17 pixels.
                .Item("grAdaptBand").Width = 17
                .Item("grAdaptBand").OptionsBand.FixedWidth = True
                ' This lookup uses "TypeImgAdaptOnline", the fourth argument above, not
                ' "Adaptation", the third. Where the two differ, this code searches vGrid.Columns
                ' with the fourth and a band's Columns with the third, as the NameObj lines below
                ' show.
                vGrid.Columns("TypeImgAdaptOnline").MinWidth = 17
                vGrid.Columns("TypeImgAdaptOnline").Width = 17
                ' The adaptation column is display-only: editing is off and the value is shown
                ' through imageCombo.
                vGrid.Columns("TypeImgAdaptOnline").OptionsColumn.AllowEdit = False
                vGrid.Columns("TypeImgAdaptOnline").ColumnEdit = imageCombo
            End If


            ' IsSelect goes into grCheckBand with visible True and is edited through chkSelect.
            ' None of the lines below make it read-only.
            AddChildColumnInModGrid(vGrid, .Item("grCheckBand" & IndexLetter), "IsSelect", "IsSelect", "Считать в плане", Nothing, True, 0)
            ' Setting MinWidth equal to Width keeps the column from being laid out narrower than
            ' 35 pixels.
            vGrid.Columns("IsSelect").MinWidth = 35
            vGrid.Columns("IsSelect").Width = 35
            ' Only the family and weight change. The size is read back from the header's current
            ' font, and the same pattern is used for every header font below.
            vGrid.Columns("IsSelect").AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", vGrid.Columns("IsSelect").AppearanceHeader.Font.Size, FontStyle.Bold)
            vGrid.Columns("IsSelect").ColumnEdit = chkSelect

            ' Index is visible, 80 pixels wide and left-aligned. It gets the same bold Arial
            ' Narrow header as IsSelect.
            AddChildColumnInModGrid(vGrid, .Item("grIndexBand" & IndexLetter), "Index", "Index", "Индекс", Nothing, True, 0)
            vGrid.Columns("Index").AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", vGrid.Columns("Index").AppearanceHeader.Font.Size, FontStyle.Bold)
            vGrid.Columns("Index").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
            vGrid.Columns("Index").MinWidth = 80
            vGrid.Columns("Index").Width = 80


            ' The name band is sized to 230 before its column is added, and the column itself is
            ' then set to 250 below.
            .Item("grNameBand" & IndexLetter).MinWidth = 230
            .Item("grNameBand" & IndexLetter).Width = 230
            ' This column is called NameObj but passes Name as the fourth argument. The band-level
            ' lookups that follow use NameObj, so any renaming must keep both names in step.
            AddChildColumnInModGrid(vGrid, .Item("grNameBand" & IndexLetter), "NameObj", "Name", "Наименование", Nothing, True, 0)
            .Item("grNameBand" & IndexLetter).Columns("NameObj").AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", .Item("grNameBand" & IndexLetter).Columns("NameObj").AppearanceHeader.Font.Size, FontStyle.Bold)
            .Item("grNameBand" & IndexLetter).Columns("NameObj").MinWidth = 250
            .Item("grNameBand" & IndexLetter).Columns("NameObj").Width = 250
            ' memo is the cell editor here, and the hidden Subject column below uses the same
            ' editor.
            .Item("grNameBand" & IndexLetter).Columns("NameObj").ColumnEdit = Me.memo
            .Item("grNameBand" & IndexLetter).Columns("NameObj").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near

            ' The block, level and subject bands are filled with their columns but hidden.
            AddChildColumnInModGrid(vGrid, .Item("grBlockBand" & IndexLetter), "IDPart", "IDPart", "Блок/ часть", Nothing, False, 0)
            ' IDPart is hidden and its band is hidden as well, yet the widths are still set, so
            ' showing the band later gives a 50-pixel block column.
            vGrid.Columns("IDPart").MinWidth = 50
            ' IDPart is edited through LookUpEditBlock, which is a different editor from the
            ' LookUpEditBlockNum used by the hidden block key columns.
            .Item("grBlockBand" & IndexLetter).Columns("IDPart").ColumnEdit = LookUpEditBlock
            .Item("grBlockBand" & IndexLetter).MinWidth = 10
            .Item("grBlockBand" & IndexLetter).Width = 50
            .Item("grBlockBand" & IndexLetter).Visible = False

            ' The hyphen and double space in the Level caption give the header a break point once
            ' header word wrap is switched on at the end of the method.
            AddChildColumnInModGrid(vGrid, .Item("grLevelBand" & IndexLetter), "Level", "Level", "Уро-  вень", Nothing, False, 0)
            ' Level is shown through LookUpEditLevelDisc, even though its band is hidden.
            .Item("grLevelBand" & IndexLetter).Columns("Level").ColumnEdit = LookUpEditLevelDisc
            .Item("grLevelBand" & IndexLetter).MinWidth = 40
            .Item("grLevelBand" & IndexLetter).Width = 40
            .Item("grLevelBand" & IndexLetter).Visible = False

            AddChildColumnInModGrid(vGrid, .Item("grSubjectBand" & IndexLetter), "Subject", "Subject", "Предметная область", Nothing, False, 0)
            ' HAlignment only takes effect with UseTextOptions set to True, which is why Subject
            ' sets both. The band-level lines below set Near alignment a second time on the same
            ' column.
            vGrid.Columns("Subject").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
            vGrid.Columns("Subject").AppearanceCell.Options.UseTextOptions = True
            .Item("grSubjectBand" & IndexLetter).Columns("Subject").ColumnEdit = memo
            .Item("grSubjectBand" & IndexLetter).Columns("Subject").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
            vGrid.Columns("Subject").MinWidth = 130
            vGrid.Columns("Subject").Width = 130
            ' Band and column both get 130 as their minimum and width, so a later unhide shows the
            ' subject band at that size.
            .Item("grSubjectBand" & IndexLetter).MinWidth = 130
            .Item("grSubjectBand" & IndexLetter).Width = 130
            .Item("grSubjectBand" & IndexLetter).Visible = False

            ' obj walks the plan's control types in collection order, and the visibility loop at
            ' the end of the method relies on that order.
            Dim obj As CControlType
            ' ExtShortName must be unique across ControlsColl, since it is both the column name
            ' and the name used to find the column again right after.
            For Each obj In fModPlan.ParentPlan.ControlsColl
                ' obj.IsMain gives the column its first visibility. The loop over grControlBand at
                ' the end sets it again from IsMain or fFlagAllControls.
                AddChildColumnInModGrid(vGrid, .Item("grControlBand" & IndexLetter), obj.ExtShortName, obj.ExtShortName, obj.Caption, Nothing, obj.IsMain, 0)
                With vGrid.Columns(obj.ExtShortName)
                    ' Tag holds the control type's Code here. The hour columns below store a VZ
                    ' ID, a ViewWorks value or the integer 90 in Tag instead.
                    .Tag = obj.Code
                    ' Each control column is fixed to the left, like ZETExp, ZETFact and ETFact,
                    ' so these stay in place when the course bands scroll horizontally.
                    .Fixed = FixedStyle.Left
                    .AppearanceHeader.Options.UseTextOptions = True
                    ' Header and cell wrapping let long control captions and values break across
                    ' lines within the fixed ClContrWidth.
                    .AppearanceHeader.TextOptions.WordWrap = WordWrap.Wrap
                    .FieldName = obj.ExtShortName
                    ' Control columns are sized by SetWidth with ClContrWidth, while the
                    ' hour-total columns use ClColWidth.
                    SetWidth(vGrid.Columns(obj.ExtShortName), ClContrWidth)
                    .AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
                    .AppearanceCell.TextOptions.VAlignment = VertAlignment.Center
                    .AppearanceCell.Options.UseTextOptions = True
                    ' memo2 is the cell editor here, and each session's Control_S column uses it
                    ' again.
                    .ColumnEdit = memo2
                    ' The tooltip carries obj.InfName while the header shows obj.Caption.
                    .ToolTip = obj.InfName
                End With
            Next

            ' Both ZET columns are hidden when IsWithoutZE is set.
            AddChildColumnInModGrid(vGrid, .Item("grZETBand" & IndexLetter), "ZETExp", "ZETExp", IIf(fRUP.EduSPO_NPO, "Трудо- емкость", "Экспер тное"), IIf(isSummary, "ZETExp", Nothing), Not fRUP.IsWithoutZE, 0)

            ' ZETExp shares its EduSPO_NPO-dependent caption with HoursItogo. Its tooltip stays
            ' "Экспертное" whichever caption was chosen.
            SetWidth(vGrid.Columns("ZETExp"), ClColWidth)
            vGrid.Columns("ZETExp").Fixed = FixedStyle.Left
            vGrid.Columns("ZETExp").ToolTip = "Экспертное"
            ' ZETFact gets the fixed caption "Факт" and, like ZETExp, follows IsWithoutZE for its
            ' visibility.
            AddChildColumnInModGrid(vGrid, .Item("grZETBand" & IndexLetter), "ZETFact", "ZETFact", "Факт", IIf(isSummary, "ZETFact", Nothing), Not fRUP.IsWithoutZE, 0)
            SetWidth(vGrid.Columns("ZETFact"), ClColWidth)

            With .Item("grZETBand" & IndexLetter)
                ' Only ZETFact is made read-only in this band, and ZETExp keeps the editability it
                ' was created with.
                .Columns("ZETFact").OptionsColumn.AllowEdit = False
                .Columns("ZETFact").AppearanceCell.Options.UseTextOptions = True
                .Columns("ZETFact").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center
                .Columns("ZETFact").Fixed = FixedStyle.Left


                ' With IsWithoutZE the whole ZET band hides as well, not just its columns.
                If fRUP.IsWithoutZE Then .Visible = False
            End With
            ' The band name here is grBandHinZET plus the letter, not the grZETBand pattern.
            ' IsWithoutZE hides only this column, not its band.
            AddChildColumnInModGrid(vGrid, .Item("grBandHinZET" & IndexLetter), "grHinZETCol", "HinZET", "Часов в з.е.", Nothing, Not fRUP.IsWithoutZE, 0)

            ' The ET band is inserted at the current index of the hours band, which puts it
            ' directly to its left. It has to be in the collection before the call below finds it
            ' by name.
            If fRUP.flagJALNETIX Then
                ' This band exists only under flagJALNETIX, in every view, and it is named with
                ' IndexLetter like the designer bands.
                grtempInter = New GridBand()
                grtempInter.Name = "grETBand" & IndexLetter
                grtempInter.Caption = "-"
                grtempInter.Fixed = FixedStyle.Left
                With grtempInter
                    .AppearanceHeader.Options.UseFont = True
                    ' The header font size is fixed at 10 here. The designer-band columns above
                    ' instead keep their current size and change only family and weight.
                    .AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 10, FontStyle.Bold)
                    .AppearanceHeader.Options.UseTextOptions = True
                    .AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
                End With
                .Insert(.Item("gridHoursBand" & IndexLetter).Index, grtempInter)

                ' ETFact is visible and read-only, with a grey cell background set just below.
                AddChildColumnInModGrid(vGrid, .Item("grETBand" & IndexLetter), "ETFact", "ETFact", "е.т.", IIf(isSummary, "ETFact", Nothing), True, 0)
                With .Item("grETBand" & IndexLetter)
                    .Columns("ETFact").OptionsColumn.AllowEdit = False
                    .Columns("ETFact").AppearanceCell.BackColor = Color.FromArgb(209, 209, 209)
                    .Columns("ETFact").AppearanceCell.Options.UseTextOptions = True
                    .Columns("ETFact").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center
                    .Columns("ETFact").Fixed = FixedStyle.Left
                End With
            End If

            ' HoursItogo is hidden for EduOO plans.
            AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HoursItogo", "HoursItogo", IIf(fRUP.EduSPO_NPO, "Трудо- емкость", "Экспер тное"), IIf(isSummary, "HoursItogo", Nothing), Not fRUP.EduOO, 0)
            ' HoursItogo's caption repeats the ZETExp choice between the two EduSPO_NPO captions.
            SetWidth(vGrid.Columns("HoursItogo"), ClColWidth)

            ' HPlanItogo is always added visible. It is made read-only later through the hours
            ' band's column collection.
            AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlanItogo", "HPlanItogo", "По плану", IIf(isSummary, "HPlanItogo", Nothing), True, 0)
            SetWidth(vGrid.Columns("HPlanItogo"), ClColWidth)

            ' HPlanAud and HPlanAudN below split visibility between them. HPlanAud shows unless
            ' IsOnlyAud is set, and HPlanAudN shows when IsOnlyAud or flagForELNENO is set.
            AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlanAud", "HPlanAud", fRUP.LabelContactR(True, 0), IIf(isSummary, "HPlanAud", Nothing), Not fRUP.IsOnlyAud, 0)
            SetWidth(vGrid.Columns("HPlanAud"), ClColWidth)
            ' The value is a fraction, so with format "p2" 0.4567 shows as 45.67 %.
            AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlanAudPercent", "HPlanAudPercent", "Доля конт. ч.", Nothing, False, 0)
            ' HPlanAudPercent is hidden and has no summary field, because Nothing is passed as the
            ' sixth argument even when isSummary is set.
            SetWidth(vGrid.Columns("HPlanAudPercent"), ClColWidth)
            vGrid.Columns("HPlanAudPercent").DisplayFormat.FormatType = FormatType.Numeric
            vGrid.Columns("HPlanAudPercent").DisplayFormat.FormatString = "p2"
            ' LabelAudR(True, 0) supplies this caption. The same call labels the EduSPO_NPO
            ' classroom-hours columns in the prior-learning and remaining bands.
            AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlanAudN", "HPlanAudN", fRUP.LabelAudR(True, 0), IIf(isSummary, "HPlanAudN", Nothing), fRUP.IsOnlyAud Or fRUP.flagForELNENO, 0)
            SetWidth(vGrid.Columns("HPlanAudN"), ClColWidth)

            Dim vz As CColumn
            ' VZ kinds 107 and 108, and kinds whose type is 11, are left out of this loop. The
            ' same filter is repeated in the per-period and per-session loops, where 107 and 108
            ' are then added by explicit lookup after the loop.
            For Each vz In fModPlan.ColumnsVZColl
                ' Within the kind filter, only IsMain kinds get a plan total. Because the test
                ' uses And rather than AndAlso, every condition is evaluated, so GetIDTypeVZ is
                ' called for every kind in ColumnsVZColl.
                If vz.IsMain And vz.ID <> 108 And vz.ID <> 107 And Main.GetIDTypeVZ(vz.ID, fRUP.PlanDS) <> 11 Then
                    ' Totals are named "HPlan" plus the kind Name, the same prefix used for the
                    ' exam totals from VZColl. A Name present in both collections would therefore
                    ' give two columns the same name.
                    AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlan" & vz.Name, "HPlan" & vz.Name, vz.Abbr, IIf(isSummary, "HPlan" & vz.Name, Nothing), False, 0)
                    ' Tag is the kind ID, which ties each hidden, read-only total back to its
                    ' kind.
                    vGrid.Columns("HPlan" & vz.Name).Tag = vz.ID
                    vGrid.Columns("HPlan" & vz.Name).OptionsColumn.AllowEdit = False
                    SetWidth(vGrid.Columns("HPlan" & vz.Name), ClColWidth)
                    ' Only kind 103 gets a share column, and "p1" shows 0.25 as 25.0 %.
                    If vz.ID = 103 Then
                        AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlanPercent" & vz.Name, "HPlanPercent" & vz.Name, "Доля практ.", Nothing, False, 0)
                        SetWidth(vGrid.Columns("HPlanPercent" & vz.Name), ClColWidth)
                        vGrid.Columns("HPlanPercent" & vz.Name).OptionsColumn.AllowEdit = False
                        vGrid.Columns("HPlanPercent" & vz.Name).DisplayFormat.FormatType = FormatType.Numeric
                        vGrid.Columns("HPlanPercent" & vz.Name).DisplayFormat.FormatString = "p1"
                    End If
                End If

            Next

            ' HPlanSRS is added after the main-kind totals and before the exam totals, so within
            ' the hours band it appears between them.
            AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlanSRS", "HPlanSRS", "СР", IIf(isSummary, "HPlanSRS", Nothing), True, 0)
            SetWidth(vGrid.Columns("HPlanSRS"), ClColWidth)

            Dim colE As CColumn
            ' Every exam kind gets a hidden, read-only total here, without the IsMain test applied
            ' to ColumnsVZColl above.
            For Each colE In VZColl.Values
                AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlan" & colE.Name, "HPlan" & colE.Name, colE.Abbr, IIf(isSummary, "HPlan" & colE.Name, Nothing), False, 0)
                vGrid.Columns("HPlan" & colE.Name).Tag = colE.ID
                vGrid.Columns("HPlan" & colE.Name).OptionsColumn.AllowEdit = False
                SetWidth(vGrid.Columns("HPlan" & colE.Name), ClColWidth)
            Next

            ' HPlanEx is hidden under flagForELNENO or EduOO, and its caption comes from
            ' GetDefExAbbr unless flagForELNENO is set.
            AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlanEx", "HPlanEx", CStr(If(fRUP.flagForELNENO, "СРэк", fRUP.ModulPlan.GetDefExAbbr(True))), IIf(isSummary, "HPlanEx", Nothing), Not (fRUP.flagForELNENO Or fRUP.EduOO), 0)
            ' HPlanEx goes after the exam totals. Its caption is picked by If, and CStr turns the
            ' result into the caption string.
            SetWidth(vGrid.Columns("HPlanEx"), ClColWidth)

            '---s
            AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlanInter", "HPlanInter", "Интер  часы", IIf(isSummary, "HPlanInter", Nothing), False, 0)
            ' The interactive, electronic and practical-preparation totals are always added
            ' hidden. Their per-period counterparts use VisInterHours, VisDistHours and
            ' VisPrPreparingHours instead.
            SetWidth(vGrid.Columns("HPlanInter"), ClColWidth)
            '---f
            '---s
            AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlanDist", "HPlanDist", "Элект часы", IIf(isSummary, "HPlanDist", Nothing), False, 0)
            SetWidth(vGrid.Columns("HPlanDist"), ClColWidth)
            '---f
            '---s
            AddChildColumnInModGrid(vGrid, .Item("gridHoursBand" & IndexLetter), "HPlanPrPreparing", "HPlanPrPreparing", "Пр. подгот", IIf(isSummary, "HPlanPrPreparing", Nothing), False, 0)
            SetWidth(vGrid.Columns("HPlanPrPreparing"), ClColWidth)
            '---f

            With .Item("gridHoursBand" & IndexLetter)
                ' These lookups go through gridHoursBand's own column collection, so each name
                ' must have been added to that band above.
                .Columns("HPlanItogo").OptionsColumn.AllowEdit = False
                .Columns("HPlanAud").OptionsColumn.AllowEdit = False
                .Columns("HPlanAudPercent").OptionsColumn.AllowEdit = False
                .Columns("HPlanAudN").OptionsColumn.AllowEdit = False
                .Columns("HPlanSRS").OptionsColumn.AllowEdit = False
                .Columns("HPlanEx").OptionsColumn.AllowEdit = False

                '---s
                .Columns("HPlanInter").OptionsColumn.AllowEdit = False
                .Columns("HPlanDist").OptionsColumn.AllowEdit = False
                .Columns("HPlanPrPreparing").OptionsColumn.AllowEdit = False
                '---f

            End With

            'Переаттестация: Контроли

            Dim contrReatt As CControlType
            ' This second pass over ControlsColl builds the prior-learning control columns in the
            ' same order as the main control columns.
            For Each contrReatt In fModPlan.ParentPlan.ControlsColl
                ' The "P" suffix keeps these names apart from the control columns with the same
                ' ExtShortName added earlier, since every column in the view is found by name.
                AddChildColumnInModGrid(vGrid, .Item("gridPereattBand" & IndexLetter).Children("gridCtrlPereattBand" & IndexLetter), contrReatt.ExtShortName & "P", contrReatt.ExtShortName & "P", contrReatt.Caption, Nothing, False, 0)
                ' The lookup uses the suffixed name, which was passed above as both the third and
                ' fourth argument.
                With vGrid.Columns(contrReatt.ExtShortName & "P")
                    ' As with the main control columns, Tag holds the control type's Code.
                    .Tag = contrReatt.Code
                    .AppearanceHeader.TextOptions.WordWrap = WordWrap.Wrap
                    .FieldName = contrReatt.ExtShortName & "P"
                    SetWidth(vGrid.Columns(contrReatt.ExtShortName & "P"), ClContrWidth)
                    .AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
                    ' These columns use the chkCtrlPereatt check editor. They are added hidden and
                    ' are not fixed to the left, unlike the main control columns.
                    .ColumnEdit = chkCtrlPereatt
                End With
            Next
            ' For EduSPO_NPO the prior-learning sub-band caption switches, and the hours column
            ' below reads "Всего" instead.
            If fRUP.EduSPO_NPO Then .Item("gridPereattBand" & IndexLetter).Children("gridZETPereattBand" & IndexLetter).Caption = "Часов"
            ' The credit column keeps the caption "з.е." even when the sub-band caption has just
            ' been switched for EduSPO_NPO.
            AddChildColumnInModGrid(vGrid, .Item("gridPereattBand" & IndexLetter).Children("gridZETPereattBand" & IndexLetter), "ZETPereatt", "ZETPereatt", "з.е.", IIf(isSummary, "ZETPereatt", Nothing), True, 0)
            SetWidth(vGrid.Columns("ZETPereatt"), ClContrWidth)
            ' FixedWidth keeps this column at the ClContrWidth just set, instead of letting it
            ' take part in automatic width changes.
            vGrid.Columns("ZETPereatt").OptionsColumn.FixedWidth = True

            ' With EduSPO_NPO the caption is "Всего", otherwise "Часов". The same choice names
            ' HoursOstIzuch below.
            AddChildColumnInModGrid(vGrid, .Item("gridPereattBand" & IndexLetter).Children("gridZETPereattBand" & IndexLetter), "HoursPereatt", "HoursPereatt", IIf(fRUP.EduSPO_NPO, "Всего", "Часов"), IIf(isSummary, "HoursPereatt", Nothing), True, 0)
            SetWidth(vGrid.Columns("HoursPereatt"), ClContrWidth)
            vGrid.Columns("HoursPereatt").OptionsColumn.FixedWidth = True
            vGrid.Columns("HoursPereatt").AppearanceCell.Options.UseTextOptions = True
            ' UseTextOptions is set before the centring so that the HAlignment applies.
            vGrid.Columns("HoursPereatt").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center


            ' The HoursAudNPereatt column exists only for EduSPO_NPO plans, and the
            ' remaining-to-study block below follows the same rule.
            If fRUP.EduSPO_NPO Then
                ' This classroom-hours column joins the same sub-band only for EduSPO_NPO, and it
                ' is visible whenever it exists.
                AddChildColumnInModGrid(vGrid, .Item("gridPereattBand" & IndexLetter).Children("gridZETPereattBand" & IndexLetter), "HoursAudNPereatt", "HoursAudNPereatt", fRUP.LabelAudR(True, 0), IIf(isSummary, "HoursAudNPereatt", Nothing), True, 0)
                SetWidth(vGrid.Columns("HoursAudNPereatt"), ClContrWidth)
                vGrid.Columns("HoursAudNPereatt").OptionsColumn.FixedWidth = True
                vGrid.Columns("HoursAudNPereatt").AppearanceCell.Options.UseTextOptions = True
                vGrid.Columns("HoursAudNPereatt").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center
            End If


            'Переаттестация: Остаток неизученного

            AddChildColumnInModGrid(vGrid, .Item("gridOstIzuchBand" & IndexLetter), "ZETOstIzuch", "ZETOstIzuch", "з.е.", IIf(isSummary, "ZETOstIzuch", Nothing), True, 0)
            ' The remaining-to-study columns are visible, fixed-width, read-only and shaded
            ' Gainsboro. The same colour is later used for ZET_C and for the department and
            ' competence headers.
            SetWidth(vGrid.Columns("ZETOstIzuch"), ClContrWidth)
            vGrid.Columns("ZETOstIzuch").OptionsColumn.FixedWidth = True
            vGrid.Columns("ZETOstIzuch").OptionsColumn.AllowEdit = False
            vGrid.Columns("ZETOstIzuch").AppearanceCell.BackColor = Color.Gainsboro


            ' HoursOstIzuch follows ZETOstIzuch with the same width, editing and shading rules.
            AddChildColumnInModGrid(vGrid, .Item("gridOstIzuchBand" & IndexLetter), "HoursOstIzuch", "HoursOstIzuch", IIf(fRUP.EduSPO_NPO, "Всего", "Часов"), IIf(isSummary, "HoursOstIzuch", Nothing), True, 0)
            SetWidth(vGrid.Columns("HoursOstIzuch"), ClContrWidth)
            vGrid.Columns("HoursOstIzuch").OptionsColumn.FixedWidth = True
            vGrid.Columns("HoursOstIzuch").OptionsColumn.AllowEdit = False
            vGrid.Columns("HoursOstIzuch").AppearanceCell.BackColor = Color.Gainsboro

            If fRUP.EduSPO_NPO Then
                ' HoursAudNOstIzuch mirrors HoursAudNPereatt with the same LabelAudR caption, but
                ' it is read-only and shaded.
                AddChildColumnInModGrid(vGrid, .Item("gridOstIzuchBand" & IndexLetter), "HoursAudNOstIzuch", "HoursAudNOstIzuch", fRUP.LabelAudR(True, 0), IIf(isSummary, "HoursAudNOstIzuch", Nothing), True, 0)
                SetWidth(vGrid.Columns("HoursAudNOstIzuch"), ClContrWidth)
                vGrid.Columns("HoursAudNOstIzuch").OptionsColumn.FixedWidth = True
                vGrid.Columns("HoursAudNOstIzuch").OptionsColumn.AllowEdit = False
                vGrid.Columns("HoursAudNOstIzuch").AppearanceCell.BackColor = Color.Gainsboro
            End If

            'Объём ОП

            If fRUP.EduSPO_NPO Then
                ' For EduSPO_NPO two extra bands are appended before the course bands. Their
                ' captions switch when OST reaches 4.
                grTempEx = New GridBand()
                ' The band is named with IndexLetter, so the header and footer copies stay
                ' distinct from the main grid's.
                grTempEx.Name = "VarMaxBand" & IndexLetter
                With grTempEx
                    ' With OST = 3 the caption is "Макс. уч. нагр.", and with OST = 4 or more it
                    ' is "Объём ОП".
                    .Caption = If(fRUP.OST < 4, "Макс. уч. нагр.", "Объём ОП")
                    .Fixed = FixedStyle.Left
                    .AppearanceHeader.Options.UseFont = True
                    .AppearanceHeader.Options.UseTextOptions = True
                    .AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 10, FontStyle.Bold)
                    .AppearanceHeader.TextOptions.WordWrap = WordWrap.Wrap
                    .AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
                End With
                ' The band is added to the top level of Bands, not as a child of a designer band.
                .Add(grTempEx)

                ' VarMaxBase is the read-only mandatory-part column, and the next column holds the
                ' editable variable part.
                AddChildColumnInModGrid(vGrid, grTempEx, "VarMaxBase", "VarMaxBase", "Обяз. часть", IIf(isSummary, "VarMaxBase", Nothing), True, 0)
                SetWidth(vGrid.Columns("VarMaxBase"), ClContrWidth)
                vGrid.Columns("VarMaxBase").OptionsColumn.FixedWidth = True
                vGrid.Columns("VarMaxBase").OptionsColumn.AllowEdit = False
                vGrid.Columns("VarMaxBase").AppearanceHeader.Options.UseTextOptions = True
                vGrid.Columns("VarMaxBase").AppearanceHeader.TextOptions.WordWrap = WordWrap.Wrap
                vGrid.Columns("VarMaxBase").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center

                AddChildColumnInModGrid(vGrid, grTempEx, "VarMaxVar", "VarMaxVar", "Вар. часть", IIf(isSummary, "VarMaxVar", Nothing), True, 0)
                SetWidth(vGrid.Columns("VarMaxVar"), ClContrWidth)
                vGrid.Columns("VarMaxVar").OptionsColumn.FixedWidth = True
                ' Only the variable-part columns in these two bands accept input.
                vGrid.Columns("VarMaxVar").OptionsColumn.AllowEdit = True
                ' Gainsboro shading goes on the editable VarMaxVar here. The remaining-to-study
                ' columns use the same colour for read-only values.
                vGrid.Columns("VarMaxVar").AppearanceCell.BackColor = Color.Gainsboro
                vGrid.Columns("VarMaxVar").AppearanceHeader.Options.UseTextOptions = True
                vGrid.Columns("VarMaxVar").AppearanceHeader.TextOptions.WordWrap = WordWrap.Wrap
                vGrid.Columns("VarMaxVar").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center

                grTempEx = New GridBand()
                grTempEx.Name = "VarAudBand" & IndexLetter
                With grTempEx
                    ' The second band follows the same OST rule: below 4 it reads "Обяз. уч.
                    ' нагр.", and from 4 it reads "С преп.".
                    .Caption = If(fRUP.OST < 4, "Обяз. уч. нагр.", "С преп.")
                    .Fixed = FixedStyle.Left
                    .AppearanceHeader.Options.UseFont = True
                    .AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 10, FontStyle.Bold)
                    .AppearanceHeader.TextOptions.WordWrap = WordWrap.Wrap
                    .AppearanceHeader.Options.UseTextOptions = True
                    .AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
                End With
                .Add(grTempEx)
                ' VarAudBase and VarAudVar repeat the settings of the VarMax pair inside the
                ' second band.
                AddChildColumnInModGrid(vGrid, grTempEx, "VarAudBase", "VarAudBase", "Обяз. часть", IIf(isSummary, "VarAudBase", Nothing), True, 0)
                SetWidth(vGrid.Columns("VarAudBase"), ClContrWidth)
                vGrid.Columns("VarAudBase").OptionsColumn.FixedWidth = True
                vGrid.Columns("VarAudBase").OptionsColumn.AllowEdit = False
                vGrid.Columns("VarAudBase").AppearanceHeader.Options.UseTextOptions = True
                vGrid.Columns("VarAudBase").AppearanceHeader.TextOptions.WordWrap = WordWrap.Wrap
                vGrid.Columns("VarAudBase").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center

                AddChildColumnInModGrid(vGrid, grTempEx, "VarAudVar", "VarAudVar", "Вар. часть", IIf(isSummary, "VarAudVar", Nothing), True, 0)
                SetWidth(vGrid.Columns("VarAudVar"), ClContrWidth)
                vGrid.Columns("VarAudVar").OptionsColumn.FixedWidth = True
                vGrid.Columns("VarAudVar").OptionsColumn.AllowEdit = True
                vGrid.Columns("VarAudVar").AppearanceCell.BackColor = Color.Gainsboro
                vGrid.Columns("VarAudVar").AppearanceHeader.Options.UseTextOptions = True
                vGrid.Columns("VarAudVar").AppearanceHeader.TextOptions.WordWrap = WordWrap.Wrap
                vGrid.Columns("VarAudVar").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
            End If

            'Группировка по курсам, семестрам

            For CourseIndex As Integer = 1 To fModPlan.CountC

                ' GROUP по Курсам
                gr = New GridBand()
                ' Course bands are named grCourseBand, the view letter and the course number, so
                ' course 2 in the header view is grCourseBandH2.
                With gr
                    .Name = "grCourseBand" & IndexLetter & CourseIndex.ToString
                    ' cx starts as the course number and is shifted only for EduOO plans with form
                    ' 103 or 104.
                    Dim cx As Integer = CourseIndex
                    ' For EduOO the caption counts classes, not courses. EduForm 103 shifts by 4
                    ' and 104 by 9, so course 1 shows "Класс 5" or "Класс 10". Form 102 and any
                    ' other form keep the course number.
                    If fRUP.EduOO Then
                        Select Case fRUP.EduForm
                            Case 102
                                cx = CourseIndex
                            Case 103
                                cx = CourseIndex + 4
                            Case 104
                                cx = CourseIndex + 9

                        End Select
                    End If

                    ' The caption word follows EduOO: "Класс " followed by cx, otherwise "Курс "
                    ' followed by the course number.
                    .Caption = If(fRUP.EduOO, "Класс ", "Курс ") & cx.ToString
                    .AppearanceHeader.Options.UseFont = True
                    ' The header keeps its current font size and only switches to bold Arial
                    ' Narrow, as the designer-band columns do.
                    .AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", .AppearanceHeader.Font.Size, FontStyle.Bold)
                    .MinWidth = 20
                End With
                ' Each course band is added at the top level after the bands already there, so the
                ' courses follow in order from 1 to fModPlan.CountC.
                .Add(gr)

                ' The period loop runs to fRUP.CountI, while the running numbers below multiply by
                ' fModPlan.CountI, so the two counts must be equal. With 2 and 3, course 1 yields
                ' 1 and 2 and course 2 period 1 yields 4, so no column ends in 3.
                For CountI = 1 To fRUP.CountI
                    ' grIm is reused for each period band and later for each session band. gr
                    ' keeps pointing at the course band until it is replaced after the session
                    ' loop.
                    grIm = New GridBand()

                    With grIm
                        ' Period band names use only the period number, so each course reuses
                        ' them. With two courses, both contain a band named grImBand1.
                        .Name = "grImBand" & IndexLetter & CountI.ToString
                        ' p defaults to the configured PeriodAbbr and is replaced only for EduOO
                        ' plans.
                        Dim p As String = fRUP.Settings.PeriodAbbr
                        If fRUP.EduOO Then
                            ' EduOO plans use half-year labels when there are two periods per year
                            ' and quarter labels otherwise, instead of the configured PeriodAbbr.
                            p = If(fRUP.CountI = 2, "П/годие ", "Четв. ")
                        End If
                        ' With one period per course the band caption is "-". Otherwise EduOO
                        ' numbers periods from 1 within each year, while other plans pass the
                        ' running period number across courses to GetStrImestrNum. With 2 periods
                        ' per course, course 3 period 2 gives 6.
                        .Caption = If(fModPlan.CountI = 1, "-", p & If(fRUP.EduOO, CountI, GetStrImestrNum((CourseIndex - 1) * fModPlan.CountI + CountI)))
                        .AppearanceHeader.Options.UseFont = True
                        .AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", .AppearanceHeader.Font.Size, FontStyle.Bold)
                        .MinWidth = 20
                        ' A single period band gets the control-column width.
                        If fRUP.CountI = 1 Then
                            .Width = ClContrWidth
                        End If

                    End With
                    ' The period band becomes a child of the current course band. The session
                    ' bands added later join the same course band after all of its periods.
                    gr.Children.Add(grIm)

                    ' With flagForELNENO each period band gets three sub-bands: ZET, theory and
                    ' sessions. The Else branch puts the same kinds of columns straight into the
                    ' period band.
                    If fRUP.flagForELNENO Then
                        ' A fresh ZET sub-band is made for every period, so no instance is shared
                        ' between periods or courses.
                        gridZetBand = New GridBand()
                        With gridZetBand
                            ' The suffix is the running period number, (course − 1) × CountI +
                            ' period, the same number that ends every per-period column name. With
                            ' CountI = 2, course 2 period 1 gives 3, so the columns are ZET3 and
                            ' so on.
                            .Name = "grZETBand" & IndexLetter & CStr((CourseIndex - 1) * fModPlan.CountI + CountI).ToString
                            ' The blank caption leaves the sub-band header empty, and its columns
                            ' carry the "з.е." captions.
                            .Caption = " "
                            .MinWidth = 20
                            ' The sub-band starts at ClColWidth, and SetWidth gives its ZET column
                            ' the same width below.
                            .Width = ClColWidth
                        End With
                        grIm.Children.Add(gridZetBand)
                        ' The caption gains "  на курсе" only when asZaochF is set and fRUP.CountI
                        ' is 1. Visibility follows IsWithoutZE, like the plan-level ZET columns.
                        AddChildColumnInModGrid(vGrid, gridZetBand, "ZET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), "ZET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), "з.е." + IIf(fRUP.asZaochF AndAlso fRUP.CountI = 1, "  на курсе", ""), IIf(isSummary, "ZET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), Not fRUP.IsWithoutZE, 0)
                        ' ZET columns carry the ViewWorks value 50 on Tag instead of a VZ ID, as
                        ' do the ZET_S columns below. Code reading Tag cannot assume it always
                        ' holds a VZ ID.
                        vGrid.Columns("ZET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = CType(50, SOLBEFEN.Global.ViewWorks)
                        SetWidth(vGrid.Columns("ZET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)), ClColWidth)

                        ' GROUP Теоретическое обучение
                        gridTOBand = New GridBand()
                        ' The theory sub-band is named with the view letter and the period number
                        ' only, so, like the period bands, its name repeats across courses.
                        With gridTOBand
                            .Name = "grTOBand" & IndexLetter & CountI.ToString
                            .Caption = "Теоретическое обучение"
                            .AppearanceHeader.Options.UseFont = True
                            .AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", .AppearanceHeader.Font.Size, FontStyle.Bold)
                        End With
                        ' Children are added in order, ZET sub-band, theory and then sessions,
                        ' which fixes their left-to-right order inside the period band.
                        grIm.Children.Add(gridTOBand)

                        '--TO

                        For Each colVidExp As CColumn In fModPlan.ColumnsVZColl
                            ' AndAlso stops at the first failing test, so GetIDTypeVZ is not
                            ' called for kinds 107 and 108 here, unlike the And form in the
                            ' session loop.
                            If colVidExp.ID <> 107 AndAlso colVidExp.ID <> 108 AndAlso Main.GetIDTypeVZ(colVidExp.ID, fRUP.PlanDS) <> 11 Then
                                ' IsVisible is set on the shared CColumn item just before it is
                                ' passed as the visible argument. These columns are therefore
                                ' always added visible, and the item keeps IsVisible True
                                ' afterwards; the same holds in every loop below that does this.
                                colVidExp.IsVisible = True

                                ' Kind 1000 goes into the ZET sub-band, and all other kinds go
                                ' into the theory sub-band.
                                AddChildColumnInModGrid(vGrid, If(colVidExp.ID = 1000, gridZetBand, gridTOBand), colVidExp.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Abbr, IIf(isSummary, colVidExp.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), colVidExp.IsVisible, 0)

                                ' Tag holds the kind ID, which is how every hour column in the
                                ' period bands is tied back to its kind.
                                vGrid.Columns(colVidExp.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colVidExp.ID
                                ' Only kind 1000, which lands in the ZET sub-band, gets an
                                ' explicit width. The theory columns keep the width
                                ' AddChildColumnInModGrid gives them.
                                If colVidExp.ID = 1000 Then
                                    SetWidth(vGrid.Columns(colVidExp.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)), ClColWidth)
                                End If

                                ' Companion columns are only added for IsMain kinds, and non-main
                                ' kinds get just their base column.
                                If colVidExp.IsMain Then
                                    ' An IsMain kind with HasInter gets a column named after the
                                    ' kind Name, then "Inter", then the running number. With
                                    ' running number 3 that is Name & "Inter3".
                                    If colVidExp.HasInter Then '---s

                                        AddChildColumnInModGrid(vGrid, gridTOBand, colVidExp.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Abbr & " интер.", IIf(isSummary, colVidExp.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisInterHours, 0)
                                        ' Companion columns carry their parent kind's ID in Tag,
                                        ' so Tag alone does not tell a companion apart from its
                                        ' base column.
                                        vGrid.Columns(colVidExp.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colVidExp.ID

                                    End If '----f

                                    ' Electronic-hours companions follow VisDistHours for
                                    ' visibility, just as the interactive ones follow
                                    ' VisInterHours.
                                    If colVidExp.HasDistH Then '---s
                                        AddChildColumnInModGrid(vGrid, gridTOBand, colVidExp.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Abbr & " электр.", IIf(isSummary, colVidExp.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisDistHours, 0)
                                        vGrid.Columns(colVidExp.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colVidExp.ID

                                    End If '----f

                                    ' Practical-preparation companions follow VisPrPreparingHours
                                    ' for their visibility.
                                    If colVidExp.HasPrPreparing Then '---s
                                        AddChildColumnInModGrid(vGrid, gridTOBand, colVidExp.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Abbr & " пр. подгот", IIf(isSummary, colVidExp.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisPrPreparingHours, 0)
                                        vGrid.Columns(colVidExp.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colVidExp.ID

                                    End If '----f

                                    ' The "ВНед" columns are always added hidden.
                                    If colVidExp.IsAud And colVidExp.IsMain Then
                                        ' The ВНед column passes the base column's name, without
                                        ' "ВНед", as its sixth argument, which is the same value
                                        ' the base column passed.
                                        AddChildColumnInModGrid(vGrid, gridTOBand, colVidExp.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Abbr, IIf(isSummary, colVidExp.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), False, 0)
                                        vGrid.Columns(colVidExp.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colVidExp.ID
                                    End If

                                End If
                            End If
                        Next
                        ' This branch uses the item for 107 without a Nothing check, so
                        ' ColumnsVZColl must return one for 107. The same applies to 108 further
                        ' down in this branch.
                        Dim colCourse As CColumn = fModPlan.ColumnsVZColl(107)
                        ' Kind 107 is set visible and added after all filtered kinds, so its base
                        ' column follows them in the theory sub-band, ahead of its own companions.
                        colCourse.IsVisible = True

                        ' This branch runs only when flagForELNENO is True, so the If here picks
                        ' "СРс". The same test in the Else branch picks colCourse.Abbr.
                        AddChildColumnInModGrid(vGrid, gridTOBand, colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), If(fRUP.flagForELNENO, "СРс", colCourse.Abbr), IIf(isSummary, colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), colCourse.IsVisible, 0)
                        vGrid.Columns(colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCourse.ID
                        ' The kind 107 column is read-only and centred, unlike the filtered kinds.
                        vGrid.Columns(colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).OptionsColumn.AllowEdit = False
                        vGrid.Columns(colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center

                        ' Kind 107's companions depend only on its HasInter, HasDistH and
                        ' HasPrPreparing flags, with no IsMain test.
                        If colCourse.HasInter Then '---s
                            AddChildColumnInModGrid(vGrid, gridTOBand, colCourse.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Abbr & " интер.", IIf(isSummary, colCourse.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisInterHours, 0)
                            vGrid.Columns(colCourse.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCourse.ID

                        End If '----f
                        If colCourse.HasDistH Then '---s
                            AddChildColumnInModGrid(vGrid, gridTOBand, colCourse.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Abbr & " электр.", IIf(isSummary, colCourse.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisDistHours, 0)
                            vGrid.Columns(colCourse.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCourse.ID

                        End If '----f

                        If colCourse.HasPrPreparing Then '---s
                            AddChildColumnInModGrid(vGrid, gridTOBand, colCourse.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Abbr & " пр. подгот", IIf(isSummary, colCourse.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisPrPreparingHours, 0)
                            vGrid.Columns(colCourse.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCourse.ID

                        End If '----f

                        ' GROUP по Экзаменам

                        gridExBand = New GridBand()
                        ' The sessions sub-band is the third child of the period band. Like
                        ' grTOBand, its name repeats across courses.
                        With gridExBand
                            .Name = "grExBand" & IndexLetter & CountI.ToString
                            .Caption = "Сессии"
                            .AppearanceHeader.Options.UseFont = True
                            .AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", .AppearanceHeader.Font.Size, FontStyle.Bold)
                            ' Trimming None turns off ellipsis trimming of the "Сессии" header
                            ' text.
                            .AppearanceHeader.TextOptions.Trimming = Trimming.None
                        End With
                        grIm.Children.Add(gridExBand)

                        '--Экзамены

                        For Each colCtrl As CColumn In VZColl.Values
                            ' Every exam kind from VZColl gets a column here, in ascending key
                            ' order and with no kind filter.
                            colCtrl.IsVisible = True
                            AddChildColumnInModGrid(vGrid, gridExBand, colCtrl.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Abbr, IIf(isSummary, colCtrl.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), colCtrl.IsVisible, 0)
                            vGrid.Columns(colCtrl.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID

                            ' The ET, interactive, electronic, practical and ВНед companions are
                            ' added only for IsMain exam kinds.
                            If colCtrl.IsMain Then
                                'Экзамены: ET
                                If fRUP.flagJALNETIX Then
                                    ' ET companions are always visible when flagJALNETIX is set,
                                    ' and their caption is the abbreviation followed by ", е.т.".
                                    AddChildColumnInModGrid(vGrid, gridExBand, colCtrl.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Abbr & ", е.т.", IIf(isSummary, colCtrl.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), True, 0)
                                    vGrid.Columns(colCtrl.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID
                                End If

                                If colCtrl.HasInter Then '---s


                                    AddChildColumnInModGrid(vGrid, gridExBand, colCtrl.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI),
                                                                               colCtrl.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI),
                                                                               colCtrl.Abbr & " интер.", IIf(isSummary, colCtrl.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisInterHours, 0)

                                    vGrid.Columns(colCtrl.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID

                                End If '----f

                                If colCtrl.HasDistH Then '---s
                                    AddChildColumnInModGrid(vGrid, gridExBand, colCtrl.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Abbr & " электр.", IIf(isSummary, colCtrl.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisDistHours, 0)
                                    vGrid.Columns(colCtrl.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID

                                End If '----f

                                If colCtrl.HasPrPreparing Then '---s
                                    AddChildColumnInModGrid(vGrid, gridExBand, colCtrl.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Abbr & " пр. подгот", IIf(isSummary, colCtrl.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisPrPreparingHours, 0)
                                    vGrid.Columns(colCtrl.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID

                                End If '----f

                                ' Exam kinds with IsAud get a hidden ВНед column whose sixth
                                ' argument is the base column's name.
                                If colCtrl.IsAud And colCtrl.IsMain Then
                                    AddChildColumnInModGrid(vGrid, gridExBand, colCtrl.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Abbr, IIf(isSummary, colCtrl.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), False, 0)
                                    vGrid.Columns(colCtrl.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID
                                End If
                            End If
                        Next
                        ' Kind 108 is added after every exam kind, so its column closes the
                        ' sessions sub-band.
                        Dim colCtrl2 As CColumn = fModPlan.ColumnsVZColl(108)
                        colCtrl2.IsVisible = True
                        ' Abbreviations longer than five characters get a space after the fourth
                        ' character so the header can wrap, so "ABCDEF" becomes "ABCD EF". Shorter
                        ' ones are used as they are.
                        AddChildColumnInModGrid(vGrid, gridExBand, colCtrl2.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), If(colCtrl2.Abbr.Length > 5, Strings.Left(colCtrl2.Abbr, 4) & " " + colCtrl2.Abbr.Substring(4, colCtrl2.Abbr.Length - 4), colCtrl2.Abbr), IIf(isSummary, colCtrl2.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), colCtrl2.IsVisible, 0)
                        ' The full name goes into the tooltip because the header may show the
                        ' split or short abbreviation.
                        vGrid.Columns(colCtrl2.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl2.ID
                        vGrid.Columns(colCtrl2.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).ToolTip = colCtrl2.FullName

                        If colCtrl2.HasInter Then '--- s
                            AddChildColumnInModGrid(vGrid, gridExBand, colCtrl2.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Abbr & " интер.", IIf(isSummary, colCtrl2.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisInterHours, 0)
                            vGrid.Columns(colCtrl2.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl2.ID

                        End If '---- f

                        If colCtrl2.HasDistH Then '---s
                            AddChildColumnInModGrid(vGrid, gridExBand, colCtrl2.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Abbr & " электр.", IIf(isSummary, colCtrl2.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisDistHours, 0)
                            vGrid.Columns(colCtrl2.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl2.ID

                        End If '----f

                        If colCtrl2.HasPrPreparing Then '---s
                            AddChildColumnInModGrid(vGrid, gridExBand, colCtrl2.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Abbr & " пр. подгот", IIf(isSummary, colCtrl2.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisPrPreparingHours, 0)
                            vGrid.Columns(colCtrl2.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl2.ID

                        End If '----f
                    Else
                        ' The ZET column is widened by Delta.standart when the plan has session
                        ' bands. addedCol is tested for Nothing before its width is touched.
                        addedCol = AddChildColumnInModGrid(vGrid, grIm, "ZET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), "ZET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), "з.е." + IIf(fRUP.asZaochF AndAlso fRUP.CountI = 1, "  на курсе", ""), IIf(isSummary, "ZET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), Not fRUP.IsWithoutZE, 0)
                        ' Here the ZET column goes straight into the period band, and its Tag is
                        ' set to ViewWorks 50 as in the other branch.
                        vGrid.Columns("ZET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = CType(50, SOLBEFEN.Global.ViewWorks)
                        If (fRUP.CountS > 0) AndAlso addedCol IsNot Nothing Then
                            ' With fRUP.CountS above zero the ZET column becomes ClContrWidth plus
                            ' Delta.standart wide. With no sessions it keeps the width it was
                            ' created with.
                            addedCol.Width = ClContrWidth + Delta.standart
                        End If
                        ' With flagJALNETIX an ET column follows the ZET column, and its caption
                        ' uses the same "  на курсе" rule.
                        If fRUP.flagJALNETIX Then
                            addedCol = AddChildColumnInModGrid(vGrid, grIm, "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), "е.т." + IIf(fRUP.asZaochF AndAlso fRUP.CountI = 1, "  на курсе", ""), IIf(isSummary, "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), True, 0)
                            ' Tag is the plain integer 90 here, neither a ViewWorks cast nor a
                            ' kind ID.
                            vGrid.Columns("ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = 90
                        End If

                        '--TO

                        For Each colVidExp As CColumn In fModPlan.ColumnsVZColl

                            ' This is the same filter as in the other loops, written as Not (...
                            ' Or ...): kinds 107, 108 and type 11 are skipped.
                            If Not (colVidExp.ID = 107 Or colVidExp.ID = 108 Or Main.GetIDTypeVZ(colVidExp.ID, fRUP.PlanDS) = 11) Then
                                colVidExp.IsVisible = True

                                ' addedCol now points at the kind's base column, so the width
                                ' change below only ever touches the base column of kind 1000.
                                addedCol = AddChildColumnInModGrid(vGrid, grIm, colVidExp.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Abbr, IIf(isSummary, colVidExp.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), colVidExp.IsVisible, 0)

                                vGrid.Columns(colVidExp.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colVidExp.ID
                                ' Only kind 1000 is widened here, and only when sessions exist.
                                If colVidExp.ID = 1000 AndAlso (fRUP.CountS > 0) AndAlso addedCol IsNot Nothing Then
                                    addedCol.Width = ClContrWidth + Delta.standart
                                End If

                                If colVidExp.IsMain Then

                                    ' ET companions for theory kinds exist only in this branch,
                                    ' because the flagForELNENO theory loop adds none.
                                    If fRUP.flagJALNETIX AndAlso colVidExp.IsMain Then
                                        AddChildColumnInModGrid(vGrid, grIm, colVidExp.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Abbr & ", е.т.", IIf(isSummary, colVidExp.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), True, 0)

                                        vGrid.Columns(colVidExp.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colVidExp.ID
                                    End If

                                    If colVidExp.HasInter Then '---s
                                        AddChildColumnInModGrid(vGrid, grIm, colVidExp.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Abbr & " интер.", IIf(isSummary, colVidExp.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisInterHours, 0)
                                        vGrid.Columns(colVidExp.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colVidExp.ID

                                    End If '----f


                                    If colVidExp.HasDistH Then '---s
                                        AddChildColumnInModGrid(vGrid, grIm, colVidExp.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Abbr & " электр.", IIf(isSummary, colVidExp.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisDistHours, 0)
                                        vGrid.Columns(colVidExp.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colVidExp.ID

                                    End If '----f

                                    If colVidExp.HasPrPreparing Then '---s
                                        AddChildColumnInModGrid(vGrid, grIm, colVidExp.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Abbr & " пр. подгот", IIf(isSummary, colVidExp.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisPrPreparingHours, 0)
                                        vGrid.Columns(colVidExp.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colVidExp.ID

                                    End If '----f


                                    If colVidExp.IsAud And colVidExp.IsMain Then
                                        AddChildColumnInModGrid(vGrid, grIm, colVidExp.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colVidExp.Abbr, IIf(isSummary, colVidExp.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), False, 0)
                                        vGrid.Columns(colVidExp.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colVidExp.ID
                                    End If

                                End If
                            End If
                        Next

                        ' Kind 107 is used here without a Nothing check, as in the other branch,
                        ' so ColumnsVZColl must hold an item for it.
                        Dim colCourse As CColumn = fModPlan.ColumnsVZColl(107)
                        colCourse.IsVisible = True

                        ' This branch runs only when flagForELNENO is False, so the If here picks
                        ' colCourse.Abbr.
                        AddChildColumnInModGrid(vGrid, grIm, colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), If(fRUP.flagForELNENO, "СРс", colCourse.Abbr), IIf(isSummary, colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), colCourse.IsVisible, 0)
                        vGrid.Columns(colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCourse.ID
                        vGrid.Columns(colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).OptionsColumn.AllowEdit = False
                        vGrid.Columns(colCourse.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center

                        ' In this branch kind 107 gets an ET companion when flagJALNETIX is set,
                        ' which the flagForELNENO branch does not add.
                        If fRUP.flagJALNETIX Then
                            AddChildColumnInModGrid(vGrid, grIm, colCourse.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Abbr & ", е.т.", IIf(isSummary, colCourse.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), True, 0)
                            vGrid.Columns(colCourse.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCourse.ID

                        End If

                        If colCourse.HasInter Then '---s
                            AddChildColumnInModGrid(vGrid, grIm, colCourse.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Abbr & " интер.", IIf(isSummary, colCourse.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisInterHours, 0)
                            vGrid.Columns(colCourse.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCourse.ID

                        End If '----f
                        If colCourse.HasDistH Then '---s
                            AddChildColumnInModGrid(vGrid, grIm, colCourse.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Abbr & " электр.", IIf(isSummary, colCourse.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisDistHours, 0)
                            vGrid.Columns(colCourse.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCourse.ID

                        End If '----f

                        If colCourse.HasPrPreparing Then '---s
                            AddChildColumnInModGrid(vGrid, grIm, colCourse.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCourse.Abbr & " пр. подгот", IIf(isSummary, colCourse.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisPrPreparingHours, 0)
                            vGrid.Columns(colCourse.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCourse.ID

                        End If '----f

                        '--Экзамены

                        For Each colCtrl As CColumn In VZColl.Values
                            ' Exam kinds are added after kind 107 and its companions, so they
                            ' follow the theory columns inside the period band.
                            colCtrl.IsVisible = True

                            AddChildColumnInModGrid(vGrid, grIm, colCtrl.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Abbr, IIf(isSummary, colCtrl.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), colCtrl.IsVisible, 0)
                            vGrid.Columns(colCtrl.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID

                            If colCtrl.IsMain Then
                                'Экзамены: ET
                                If fRUP.flagJALNETIX Then
                                    AddChildColumnInModGrid(vGrid, grIm, colCtrl.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Abbr & ", е.т.", IIf(isSummary, colCtrl.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), True, 0)
                                    vGrid.Columns(colCtrl.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID
                                End If

                                If colCtrl.HasInter Then '---s


                                    AddChildColumnInModGrid(vGrid, grIm, colCtrl.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI),
                                                                               colCtrl.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI),
                                                                               colCtrl.Abbr & " интер.", IIf(isSummary, colCtrl.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisInterHours, 0)
                                    vGrid.Columns(colCtrl.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID

                                End If '----f

                                If colCtrl.HasDistH Then '---s
                                    AddChildColumnInModGrid(vGrid, grIm, colCtrl.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Abbr & " электр.", IIf(isSummary, colCtrl.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisDistHours, 0)
                                    vGrid.Columns(colCtrl.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID

                                End If '----f

                                If colCtrl.HasPrPreparing Then '---s
                                    AddChildColumnInModGrid(vGrid, grIm, colCtrl.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Abbr & " пр. подгот", IIf(isSummary, colCtrl.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisPrPreparingHours, 0)
                                    vGrid.Columns(colCtrl.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID

                                End If '----f

                                If colCtrl.IsAud And colCtrl.IsMain Then
                                    AddChildColumnInModGrid(vGrid, grIm, colCtrl.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl.Abbr, IIf(isSummary, colCtrl.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), False, 0)
                                    vGrid.Columns(colCtrl.Name & "ВНед" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl.ID
                                End If

                            End If
                        Next

                        '--Контр. раб.
                        Dim colCtrl2 As CColumn = fModPlan.ColumnsVZColl(108)
                        ' In this branch a missing 108 item skips the whole control-work group.
                        If colCtrl2 IsNot Nothing Then
                            ' When present, kind 108 is added after all exam kinds, so it closes
                            ' the period band.
                            colCtrl2.IsVisible = True
                            ' The caption comes from GetDefExAbbr, not from the item's own Abbr as
                            ' in the flagForELNENO branch.
                            AddChildColumnInModGrid(vGrid, grIm, colCtrl2.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), CStr(fRUP.ModulPlan.GetDefExAbbr(True)), IIf(isSummary, colCtrl2.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), colCtrl2.IsVisible, 0)
                            vGrid.Columns(colCtrl2.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl2.ID
                            ' The tooltip shows FullName because the header caption comes from
                            ' GetDefExAbbr rather than from this item.
                            vGrid.Columns(colCtrl2.Name & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).ToolTip = colCtrl2.FullName

                            If fRUP.flagJALNETIX Then
                                AddChildColumnInModGrid(vGrid, grIm, colCtrl2.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Abbr & ", е.т.", IIf(isSummary, colCtrl2.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), True, 0)
                                vGrid.Columns(colCtrl2.Name & "ET" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl2.ID
                            End If

                            If colCtrl2.HasInter Then '--- s
                                AddChildColumnInModGrid(vGrid, grIm, colCtrl2.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Abbr & "Контр. интер.", IIf(isSummary, colCtrl2.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisInterHours, 0)
                                vGrid.Columns(colCtrl2.Name & "Inter" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl2.ID

                            End If '---- f

                            If colCtrl2.HasDistH Then '---s
                                ' The electronic companion uses the fixed caption "Контр. электр."
                                ' rather than the item's abbreviation.
                                AddChildColumnInModGrid(vGrid, grIm, colCtrl2.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), "Контр. электр.", IIf(isSummary, colCtrl2.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisDistHours, 0)
                                vGrid.Columns(colCtrl2.Name & "Dist" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl2.ID

                            End If '----f

                            If colCtrl2.HasPrPreparing Then '---s
                                AddChildColumnInModGrid(vGrid, grIm, colCtrl2.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), colCtrl2.Abbr & " пр. подгот", IIf(isSummary, colCtrl2.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI), Nothing), VisPrPreparingHours, 0)
                                vGrid.Columns(colCtrl2.Name & "PrPreparing" & CStr((CourseIndex - 1) * fModPlan.CountI + CountI)).Tag = colCtrl2.ID

                            End If '----f
                        End If
                    End If
                Next
                ' GroupBand по Семестрам

                For Sem As Integer = 1 To fRUP.CountS

                    ' Session columns end in "_S" plus (course − 1) × fModPlan.CountS + Sem, with
                    ' fRUP.CountS as the loop bound. With 2 sessions per course, course 3 session
                    ' 1 gives 5, so its credit column is ZET_S5.
                    grIm = New GridBand()
                    With grIm
                        ' Session band names use only the session number, so every course has its
                        ' own grSesBand1 when sessions exist.
                        .Name = "grSesBand" & IndexLetter & Sem.ToString
                        ' The caption comes from NameSession for this course and session.
                        .Caption = fRUP.NameSession(CourseIndex, Sem, False)
                        .AppearanceHeader.Options.UseFont = True
                        .AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", .AppearanceHeader.Font.Size, FontStyle.Bold)
                    End With
                    ' Session bands are children of the course band and are placed after all of
                    ' its period bands.
                    gr.Children.Add(grIm)

                    'Семестры: ЗЕ по семестрам
                    AddChildColumnInModGrid(vGrid, grIm, "ZET_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), "ZET_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), "з.е.", IIf(isSummary, "ZET_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), False, 0)
                    ' The session ZET column is added hidden.
                    vGrid.Columns("ZET_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = CType(50, SOLBEFEN.Global.ViewWorks)

                    '--TO

                    For Each colVidExp As CColumn In fModPlan.ColumnsVZColl
                        ' This filter uses And, so GetIDTypeVZ runs for every kind, including 107
                        ' and 108.
                        If colVidExp.ID <> 107 And colVidExp.ID <> 108 And Main.GetIDTypeVZ(colVidExp.ID, fRUP.PlanDS) <> 11 Then
                            colVidExp.IsVisible = True

                            ' Session columns put "_S" between the kind Name and the running
                            ' session number, which keeps them apart from the period columns that
                            ' end in the number alone.
                            AddChildColumnInModGrid(vGrid, grIm, colVidExp.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colVidExp.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colVidExp.Abbr, IIf(isSummary, colVidExp.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), colVidExp.IsVisible, 0)
                            vGrid.Columns(colVidExp.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colVidExp.ID
                            If colVidExp.ID = 1000 Then
                                ' Kind 1000 is shown in light green in every session.
                                vGrid.Columns(colVidExp.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).AppearanceCell.BackColor = System.Drawing.Color.LightGreen
                            End If

                            If colVidExp.IsMain Then
                                If colVidExp.HasInter Then '---s

                                    ' Session companions put their suffix before "_S", as in Name
                                    ' & "Inter_S" & n.
                                    AddChildColumnInModGrid(vGrid, grIm, colVidExp.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colVidExp.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colVidExp.Abbr & " интер.", IIf(isSummary, colVidExp.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), VisInterHours, 0)
                                    vGrid.Columns(colVidExp.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colVidExp.ID

                                End If '----f

                                If colVidExp.HasDistH Then '---s
                                    AddChildColumnInModGrid(vGrid, grIm, colVidExp.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colVidExp.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colVidExp.Abbr & " электр.", IIf(isSummary, colVidExp.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), VisDistHours, 0)
                                    vGrid.Columns(colVidExp.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colVidExp.ID

                                End If '----f

                                If colVidExp.HasPrPreparing Then '---s
                                    AddChildColumnInModGrid(vGrid, grIm, colVidExp.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colVidExp.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colVidExp.Abbr & " пр. подгот", IIf(isSummary, colVidExp.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), VisPrPreparingHours, 0)
                                    vGrid.Columns(colVidExp.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colVidExp.ID

                                End If '----f


                            End If
                        End If
                    Next
                    ' As in the period loops, the lines right after this lookup need ColumnsVZColl
                    ' to return an item for kind 107.
                    Dim colCourse As CColumn = fModPlan.ColumnsVZColl(107)
                    colCourse.IsVisible = True
                    AddChildColumnInModGrid(vGrid, grIm, colCourse.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCourse.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCourse.Abbr, IIf(isSummary, colCourse.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), colCourse.IsVisible, 0)
                    vGrid.Columns(colCourse.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCourse.ID
                    vGrid.Columns(colCourse.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).OptionsColumn.AllowEdit = False
                    vGrid.Columns(colCourse.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center

                    If colCourse IsNot Nothing Then
                        If colCourse.HasInter Then '---s
                            ' This Inter_S column takes its visibility from visInterH, while every
                            ' other Inter column in this method uses VisInterHours.
                            AddChildColumnInModGrid(vGrid, grIm, colCourse.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCourse.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCourse.Abbr & " интер.", IIf(isSummary, colCourse.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), visInterH, 0)
                            vGrid.Columns(colCourse.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCourse.ID

                        End If '----f
                    End If

                    If colCourse IsNot Nothing Then
                        If colCourse.HasDistH Then '---s
                            AddChildColumnInModGrid(vGrid, grIm, colCourse.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCourse.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCourse.Abbr & " электр.", IIf(isSummary, colCourse.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), VisDistHours, 0)
                            vGrid.Columns(colCourse.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCourse.ID

                        End If '----f

                        If colCourse.HasPrPreparing Then '---s
                            AddChildColumnInModGrid(vGrid, grIm, colCourse.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCourse.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCourse.Abbr & " пр. подгот", IIf(isSummary, colCourse.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), VisPrPreparingHours, 0)
                            vGrid.Columns(colCourse.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCourse.ID

                        End If '----f

                    End If
                    '--Экзамены

                    For Each colCtrl As CColumn In VZColl.Values

                        ' Every VZColl exam kind gets a session column, again in ascending key
                        ' order.
                        colCtrl.IsVisible = True

                        AddChildColumnInModGrid(vGrid, grIm, colCtrl.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl.Abbr, IIf(isSummary, colCtrl.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), colCtrl.IsVisible, 0)
                        vGrid.Columns(colCtrl.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCtrl.ID

                        ' An exam kind with ID 1000, if VZColl holds one, gets the same light
                        ' green as the theory kind 1000.
                        If colCtrl.ID = 1000 Then
                            vGrid.Columns(colCtrl.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).AppearanceCell.BackColor = Color.LightGreen
                        End If

                        If colCtrl.IsMain Then
                            If colCtrl.HasInter Then '---s
                                AddChildColumnInModGrid(vGrid, grIm, colCtrl.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl.Abbr & " интер.", IIf(isSummary, colCtrl.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), VisInterHours, 0)
                                vGrid.Columns(colCtrl.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCtrl.ID

                            End If '----f

                            If colCtrl.HasDistH Then '---s
                                AddChildColumnInModGrid(vGrid, grIm, colCtrl.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl.Abbr & " электр.", IIf(isSummary, colCtrl.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), VisDistHours, 0)
                                vGrid.Columns(colCtrl.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCtrl.ID

                            End If '----f

                            If colCtrl.HasPrPreparing Then '---s
                                AddChildColumnInModGrid(vGrid, grIm, colCtrl.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl.Abbr & " пр. подгот", IIf(isSummary, colCtrl.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), VisPrPreparingHours, 0)
                                vGrid.Columns(colCtrl.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCtrl.ID

                            End If '----f
                        End If
                    Next


                    '--Контр. раб.
                    Dim colCtrl2 As CColumn = fModPlan.ColumnsVZColl(108)
                    ' A missing kind 108 skips the control-work session columns, as in the period
                    ' Else branch.
                    If colCtrl2 IsNot Nothing Then
                        colCtrl2.IsVisible = True
                        ' The caption comes from GetDefExAbbr, as it does for the plan-level
                        ' HPlanEx column when flagForELNENO is off.
                        AddChildColumnInModGrid(vGrid, grIm, colCtrl2.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl2.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), CStr(fRUP.ModulPlan.GetDefExAbbr(True)), IIf(isSummary, colCtrl2.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), colCtrl2.IsVisible, 0)
                        vGrid.Columns(colCtrl2.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCtrl2.ID
                        '---s
                        If colCtrl2.HasInter Then '--- s
                            ' The Inter_S companion uses the fixed caption "Контр. интер.",
                            ' without the item's abbreviation in front.
                            AddChildColumnInModGrid(vGrid, grIm, colCtrl2.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl2.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), "Контр. интер.", IIf(isSummary, colCtrl2.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), VisInterHours, 0)
                            vGrid.Columns(colCtrl2.Name & "Inter_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCtrl2.ID

                        End If '---- f
                        '---f
                        If fRUP.flagForELNENO Then
                            ' Under flagForELNENO the control-work session value is read-only.
                            vGrid.Columns(colCtrl2.Name & "_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).OptionsColumn.AllowEdit = False
                        End If

                        If colCtrl2.HasDistH Then '---s
                            AddChildColumnInModGrid(vGrid, grIm, colCtrl2.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl2.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), "Контр. электр.", IIf(isSummary, colCtrl2.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), VisDistHours, 0)
                            vGrid.Columns(colCtrl2.Name & "Dist_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCtrl2.ID

                        End If '----f

                        If colCtrl2.HasPrPreparing Then '---s
                            AddChildColumnInModGrid(vGrid, grIm, colCtrl2.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), colCtrl2.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), "Контр. пр. подгот.", IIf(isSummary, colCtrl2.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), VisPrPreparingHours, 0)
                            vGrid.Columns(colCtrl2.Name & "PrPreparing_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).Tag = colCtrl2.ID

                        End If '----f
                    End If

                    'Семестры: формы контроля
                    AddChildColumnInModGrid(vGrid, grIm, "Control_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem),
                                                       "Control_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), "Формы контр.",
                                                       IIf(isSummary, "Control" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem), Nothing), True, 0)


                    ' The control-forms column is visible, read-only and wrapped through memo2.
                    ' Its sixth argument is "Control" plus the number, without the "_S" that its
                    ' name carries.
                    vGrid.Columns("Control_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).OptionsColumn.AllowEdit = False
                    vGrid.Columns("Control_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).ColumnEdit = memo2
                    vGrid.Columns("Control_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
                    vGrid.Columns("Control_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).AppearanceCell.TextOptions.VAlignment = VertAlignment.Center
                    vGrid.Columns("Control_S" & CStr((CourseIndex - 1) * fModPlan.CountS + Sem)).AppearanceCell.Options.UseTextOptions = True

                Next

                ' This is the per-course totals band, added right after its course band so it sits
                ' to its right. Its columns end in "_C" plus the course number.
                gr = New GridBand()
                ' This totals band is named grZETBand, the letter and the course number, which is
                ' the same pattern as the flagForELNENO ZET sub-bands. Running period 2 and course
                ' 2 therefore both produce grZETBand2.
                With gr
                    .Name = "grZETBand" & IndexLetter & CourseIndex.ToString
                    ' The caption always reads "Курс " and the plain course number, even for EduOO
                    ' plans whose course band shows a shifted class number.
                    .Caption = "Курс " & CourseIndex.ToString
                    .AppearanceHeader.Options.UseFont = True
                    ' Totals headers use Times New Roman bold, while course and period headers use
                    ' Arial Narrow.
                    .AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", .AppearanceHeader.Font.Size, FontStyle.Bold)
                End With
                ' Because Add appends, the final top-level order is course 1, totals 1, course 2,
                ' totals 2, and so on.
                .Add(gr)
                ' ZET_C is hidden, read-only and grey, and it carries no Tag.
                AddChildColumnInModGrid(vGrid, gr, "ZET_C" & CourseIndex.ToString, "ZET_C" & CourseIndex.ToString, "з.е.", IIf(isSummary, "ZET_C" & CourseIndex.ToString, Nothing), False, 0)
                vGrid.Columns("ZET_C" & CourseIndex.ToString).OptionsColumn.AllowEdit = False
                vGrid.Columns("ZET_C" & CourseIndex.ToString).AppearanceCell.BackColor = Color.Gainsboro
                vGrid.Columns("ZET_C" & CourseIndex.ToString).AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center

                If fRUP.flagJALNETIX Then
                    ' ET_C exists only with flagJALNETIX and is hidden like ZET_C.
                    AddChildColumnInModGrid(vGrid, gr, "ET_C" & CourseIndex.ToString, "ET_C" & CourseIndex.ToString, "е.т.", IIf(isSummary, "ET_C" & CourseIndex.ToString, Nothing), False, 0)
                    vGrid.Columns("ET_C" & CourseIndex.ToString).OptionsColumn.AllowEdit = False
                    '--ЕТ
                    vGrid.Columns("ET_C" & CourseIndex.ToString).AppearanceCell.BackColor = Color.Gainsboro
                    vGrid.Columns("ET_C" & CourseIndex.ToString).AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center
                End If

                '--TO
                For Each colVidExp As CColumn In fModPlan.ColumnsVZColl
                    ' This loop has no kind filter, so kinds 107, 108 and type 11 also get a
                    ' course total here. All of these columns are hidden and read-only.
                    colVidExp.IsVisible = True

                    AddChildColumnInModGrid(vGrid, gr, colVidExp.Name & "_C" & CourseIndex.ToString, colVidExp.Name & "_C" & CourseIndex.ToString, colVidExp.Abbr, IIf(isSummary, colVidExp.Name & "_C" & CourseIndex.ToString, Nothing), False, 0)
                    vGrid.Columns(colVidExp.Name & "_C" & CourseIndex.ToString).Tag = colVidExp.ID
                    vGrid.Columns(colVidExp.Name & "_C" & CourseIndex.ToString).OptionsColumn.AllowEdit = False
                    ' Course totals use a white background, unlike the grey ZET_C and ET_C.
                    vGrid.Columns(colVidExp.Name & "_C" & CourseIndex.ToString).AppearanceCell.BackColor = Color.White
                    vGrid.Columns(colVidExp.Name & "_C" & CourseIndex.ToString).AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center

                    ' Only the practical-preparation companion has a course total, and interactive
                    ' and electronic hours have none at course level.
                    If colVidExp.HasPrPreparing Then '---s
                        AddChildColumnInModGrid(vGrid, gr, colVidExp.Name & "PrPreparing_C" & CourseIndex.ToString, colVidExp.Name & "PrPreparing_C" & CourseIndex.ToString, colVidExp.Abbr & " пр. подгот", IIf(isSummary, colVidExp.Name & "PrPreparing_C" & CourseIndex.ToString, Nothing), False, 0)
                        vGrid.Columns(colVidExp.Name & "PrPreparing_C" & CourseIndex.ToString).Tag = colVidExp.ID
                        vGrid.Columns(colVidExp.Name & "PrPreparing_C" & CourseIndex.ToString).OptionsColumn.AllowEdit = False
                        vGrid.Columns(colVidExp.Name & "PrPreparing_C" & CourseIndex.ToString).AppearanceCell.BackColor = Color.White
                        vGrid.Columns(colVidExp.Name & "PrPreparing_C" & CourseIndex.ToString).AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center
                    End If
                Next
            Next

            gr = New GridBand()
            ' The department band is appended after the last course totals band.
            gr.Name = "KafBand" & IndexLetter
            gr.Caption = "Закрепленная кафедра"

            With gr
                .AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Near
                .AppearanceHeader.TextOptions.WordWrap = WordWrap.Wrap
                .MinWidth = 25
                ' The band width of 225 is the sum of its two columns, Kaf at 25 and KafName at
                ' 200.
                .Width = 225
                With .AppearanceHeader
                    .Options.UseFont = True
                    .Font = New System.Drawing.Font("Arial Narrow", .Font.Size, FontStyle.Bold)
                    .Options.UseBackColor = True
                    .BackColor = Color.Gainsboro
                End With

            End With
            .Add(gr)
            ' The department code is editable through the number lookup. The name column next to
            ' it is read-only and displays through the name lookup.
            AddChildColumnInModGrid(vGrid, gr, "Kaf", "Kaf", "Код", Nothing, True, 0)
            vGrid.Columns("Kaf").Width = 25
            vGrid.Columns("Kaf").ColumnEdit = Me.LookUpEditKafNum
            AddChildColumnInModGrid(vGrid, gr, "KafName", "KafName", "Наименование", Nothing, True, 0)
            vGrid.Columns("KafName").ColumnEdit = Me.LookUpEditKaf
            vGrid.Columns("KafName").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
            vGrid.Columns("KafName").AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
            ' KafName is read-only, so the department is chosen through the Kaf code column.
            vGrid.Columns("KafName").OptionsColumn.AllowEdit = False
            vGrid.Columns("KafName").Width = 200
            ' This sets word wrap on the LookUpEditKaf item itself, so it applies wherever that
            ' editor is used, not only in this view.
            Me.LookUpEditKaf.Appearance.TextOptions.WordWrap = WordWrap.Wrap


            gr = New GridBand()
            With gr
                ' CmptBand is named with the view letter and appended after the department band.
                ' Its header caption is "-", while the column header reads "Компетенции".
                .Name = "CmptBand" & IndexLetter
                .Caption = "-"
                ' The band is 250 wide, while the Cmpt column below is 400.
                .MinWidth = 250
                .Width = 250
                With .AppearanceHeader
                    .Options.UseFont = True
                    .Font = New System.Drawing.Font("Times New Roman", .Font.Size, FontStyle.Bold)
                    .Options.UseBackColor = True
                    .BackColor = Color.Gainsboro
                End With
            End With
            .Add(gr)
            Dim colCmpt = New BandedGridColumn()
            ' Cmpt is built directly rather than through AddChildColumnInModGrid, and it is added
            ' to its band by hand.
            colCmpt.Name = "Cmpt"
            ' Name and FieldName are both set by hand here, since no helper call sets them for
            ' this column.
            colCmpt.FieldName = "Cmpt"
            colCmpt.Caption = "Компетенции"
            colCmpt.MinWidth = 400
            colCmpt.Width = 400
            ' rtCmpt is assigned before RealColumnEdit is read on the line after next.
            colCmpt.ColumnEdit = rtCmpt
            ' AutoHeight on the rich-text editor lets rows grow to fit the competence text.
            colCmpt.RealColumnEdit.AutoHeight = True
            colCmpt.AppearanceCell.BackColor = Color.Gainsboro
            With colCmpt.AppearanceHeader
                .Options.UseFont = True
                .Font = New System.Drawing.Font("Times New Roman", .Font.Size, FontStyle.Bold)
                .Options.UseBackColor = True
                .BackColor = Color.Gainsboro
            End With
            ' The competence text cannot be edited in the grid.
            colCmpt.OptionsColumn.AllowEdit = False
            ' VB And binds tighter than Or, so this reads flag Or ((Not flag) And OST > 3), which
            ' is the same as flag Or OST > 3. The result is then masked by Not EduOO. With EduAsp
            ' set (flag False) and OST = 4 the competence column shows, and with OST = 3 it hides.
            ' EduOO hides it whatever the other values are.
            colCmpt.Visible = (flag Or (Not flag) And fRUP.OST > 3) And (Not fRUP.EduOO)
            gr.Columns.Add(colCmpt)
            ' The band uses the same expression as its column, so both show or hide together.
            gr.Visible = (flag Or (Not flag) And fRUP.OST > 3) And (Not fRUP.EduOO)
            ' CCmpt keeps the index of whatever column is last in vGrid.Columns at this moment. It
            ' points at Cmpt only while no other column is added between the Cmpt block and this
            ' line.
            CCmpt = vGrid.Columns.Count - 1

            'Номер строки


            gr = New GridBand()
            ' The row number bands are appended last, after the competences band.
            gr.Name = "Number" & IndexLetter
            gr.Caption = "№"
            With gr
                .AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Near
                .AppearanceHeader.TextOptions.WordWrap = WordWrap.Wrap
                ' The Number and PNumber bands are both 20 pixels wide, matching the width of
                ' their single columns.
                .MinWidth = 20
                .Width = 20
                With .AppearanceHeader
                    .Options.UseFont = True
                    .Font = New System.Drawing.Font("Arial Narrow", .Font.Size, FontStyle.Bold)
                    .Options.UseBackColor = True
                    .BackColor = Color.Gainsboro
                End With
            End With
            .Add(gr)
            ' Number is hidden, yet it is the last sort key set at the end of this method.
            AddChildColumnInModGrid(vGrid, gr, "Number", "Number", "-", Nothing, False, 0)
            vGrid.Columns("Number").Width = 20

            gr = New GridBand()
            ' PNumber is named with the view letter like Number, and its column is hidden too.
            gr.Name = "PNumber" & IndexLetter
            gr.Caption = "№ п/п"
            With gr
                .AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Near
                .AppearanceHeader.TextOptions.WordWrap = WordWrap.Wrap
                .MinWidth = 20
                .Width = 20
                With .AppearanceHeader
                    .Options.UseFont = True
                    .Font = New System.Drawing.Font("Arial Narrow", .Font.Size, FontStyle.Bold)
                    .Options.UseBackColor = True
                    .BackColor = Color.Gainsboro
                End With
            End With
            .Add(gr)
            AddChildColumnInModGrid(vGrid, gr, "PNumber", "PNumber", "-", Nothing, False, 0)
            vGrid.Columns("PNumber").Width = 20

            ' IsPrint exists only on the footer view.
            If vGrid Is FMainGridFooter Then
                ' IsPrint has no band and is hidden, like the key columns added at the start.
                AddChildColumnInModGrid(vGrid, Nothing, "IsPrint", "IsPrint", "-", Nothing, False, 0)
            End If

        End With

        ' From here the With block acts on the view itself, setting merging, options, sorting and
        ' grouping.
        With vGrid
            ' countCheck is the 1-based position counter for the control-column loop below.
            countCheck = 0

            Dim col As DevExpress.XtraGrid.Columns.GridColumn
            ' Merging is allowed for every column created so far, and the control columns are
            ' switched back below.
            For Each col In .Columns
                col.OptionsColumn.AllowMerge = DefaultBoolean.True
            Next

            ' ControlsColl is indexed by the 1-based position of each column inside grControlBand.
            ' This band must therefore hold only the columns added from ControlsColl above, in the
            ' same order. Any other column placed in it shifts every lookup by one.
            For Each col In .Bands("grControlBand" & IndexLetter).Columns
                ' The counter reaches 1 on the first column, so the third column of the band reads
                ' ControlsColl(3).
                countCheck += 1
                ' This recomputes visibility from IsMain, the same value passed when the columns
                ' were created. It also shows every control column when fFlagAllControls is set.
                col.Visible = CType(fModPlan.ParentPlan.ControlsColl(countCheck), CControlType).IsMain Or fFlagAllControls
                ' Merging was switched on for every column just above. Control columns are taken
                ' back out so equal marks in neighbouring rows stay in separate cells.
                col.OptionsColumn.AllowMerge = DefaultBoolean.False
            Next

            ' AllowHtmlDrawHeaders lets header captions use HTML-style formatting. Together with
            ' the panel word wrap below, it applies to every caption set above.
            .OptionsView.AllowHtmlDrawHeaders = True
            .Appearance.HeaderPanel.TextOptions.WordWrap = WordWrap.Wrap
            ' Bands and columns cannot be resized by the user, so the widths set above stay as
            ' set.
            .OptionsCustomization.AllowBandResizing = False
            .OptionsCustomization.AllowColumnResizing = False
            ' Neither the focused cell nor the focused row gets a highlight appearance, so the
            ' background colours set per column above stay visible.
            .OptionsSelection.EnableAppearanceFocusedCell = False
            .OptionsSelection.EnableAppearanceFocusedRow = False

            ' Rows have a fixed height of 16, and the footer panel is reduced to 1 pixel.
            .RowHeight = 16
            .FooterPanelHeight = 1

            ' BeginSort and EndSort batch the sort and group changes below, so the view regroups
            ' once at EndSort instead of after each assignment.
            .BeginSort()

            ' Sort priority follows the order in which SortOrder is set: IsVBlock when this branch
            ' runs, then IsNotEmpty, then Number.
            If Not GetValueIsDBNull(fRUP.PlanParamRow.Item("FlagNotAutoSortIndex")) Then
                ' IsVBlock becomes a sort key only when Not applied to the GetValueIsDBNull result
                ' of FlagNotAutoSortIndex yields True.
                .Columns("IsVBlock").SortOrder = ColumnSortOrder.Ascending
            End If
            ' Descending on IsNotEmpty puts rows where it is True ahead of rows where it is False.
            .Columns("IsNotEmpty").SortOrder = ColumnSortOrder.Descending
            ' Number ascending is the last tie-breaker, after IsVBlock and IsNotEmpty.
            .Columns("Number").SortOrder = ColumnSortOrder.Ascending
            ' A block of type 1 or 4 whose parent itself has a parent means three levels of
            ' nesting, and only then is the top level grouped by IDPPBlock. Exit For stops at the
            ' first such block because one match is enough.
            Dim arrSearch() As DataRow = fRUP.PlanDS.ПланыЦиклы.Select("(ТипБлока = 1 OR ТипБлока = 4) AND КодРодителя is not null")
            Dim vDRBloksBloksRow As dsSOLBEFEN.ПланыЦиклыRow
            For Each vDRBloksBloksRow In arrSearch
                ' Each matching row's parent is found by key. Every КодРодителя in these rows must
                ' exist in ПланыЦиклы, because the FindByКод result is used without a Nothing
                ' check.
                If Not fRUP.PlanDS.ПланыЦиклы.FindByКод(vDRBloksBloksRow.КодРодителя).IsКодРодителяNull() Then
                    ' GroupIndex = SortInfo.GroupCount appends the column as the next, deeper
                    ' group level. Levels therefore stack in the order set here: IDPPBlock,
                    ' IDParentBlk, IDBlock, SIDPart, each only when its condition holds. With
                    ' neither parent condition true, IDBlock becomes level 0 and SIDPart level 1.
                    .Columns("IDPPBlock").GroupIndex = .SortInfo.GroupCount
                    .Columns("IDPPBlock").DisplayFormat.FormatType = FormatType.Numeric
                    ' "{0:d8}" pads the integer key to eight digits, so 42 shows as 00000042.
                    .Columns("IDPPBlock").DisplayFormat.FormatString = "{0:d8}"
                    Exit For
                End If
            Next

            ' This is the same filter as the search above. Any type 1 or 4 block that has a parent
            ' turns on grouping by IDParentBlk.
            If fRUP.PlanDS.ПланыЦиклы.Select("(ТипБлока = 1 OR ТипБлока = 4) AND КодРодителя is not null").Length > 0 Then
                ' When both conditions hold, IDParentBlk becomes group level 1 under IDPPBlock.
                ' When only this one holds, it becomes level 0.
                .Columns("IDParentBlk").GroupIndex = .SortInfo.GroupCount
                .Columns("IDParentBlk").DisplayFormat.FormatType = FormatType.Numeric
                .Columns("IDParentBlk").DisplayFormat.FormatString = "{0:d8}"
            End If

            ' IDBlock is always grouped, at level 0, 1 or 2 depending on the two tests above.
            .Columns("IDBlock").GroupIndex = .SortInfo.GroupCount
            .Columns("IDBlock").DisplayFormat.FormatType = FormatType.Numeric
            .Columns("IDBlock").DisplayFormat.FormatString = "{0:d8}"

            ' Part grouping is on when the plan holds any block of type 2 or 3, and always for
            ' EduDPO plans.
            If fRUP.PlanDS.ПланыЦиклы.Select("ТипБлока = 2 OR ТипБлока = 3").Length > 0 OrElse fRUP.EduDPO Then
                ' SIDPart joins as the deepest level whenever its condition holds.
                .Columns("SIDPart").GroupIndex = .SortInfo.GroupCount
                .Columns("SIDPart").DisplayFormat.FormatType = FormatType.Numeric
                .Columns("SIDPart").DisplayFormat.FormatString = "{0:d8}"
            End If

            ' EndSort applies all the sort and group changes made since BeginSort.
            .EndSort()

        End With

    End Sub


End Class
