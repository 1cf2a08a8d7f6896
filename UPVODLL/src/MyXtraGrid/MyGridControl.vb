' Replaces the standard DevExpress banded grid view with a subclass that mainly changes how the
' grid prints. MyGridControl registers MyBandedGridViewInfoRegistrator, which builds
' MyBandedGridView and MyBandedGridViewInfo under the shared name "MyBandedGridView", and that
' name makes the subclass the default view. When printing starts, the view passes its Rup object
' to a new MyBandedGridViewPrintInfo. The print info draws a summary footer with several lines,
' where a cell can be stretched to the right edge of a chosen band. It also inserts caption rows
' after the last block of certain plan parts, skips some data and group rows, and draws group rows
' as a panel of text cells. Rup must be set on the view before printing, because the row and group
' overrides read its members without a Nothing check.
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.BandedGrid.ViewInfo
Imports DevExpress.XtraGrid.Registrator
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Base.ViewInfo
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Views.Printing
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Drawing

Namespace MyXtraGrid

#Region "MyGridControl"
    Public Class MyGridControl
        Inherits GridControl

        ''' <summary>
        ''' The view is built by name, so this string must match the ViewName of the registrator
        ''' added in RegisterAvailableViewsCore.
        ''' </summary>
        Protected Overrides Function CreateDefaultView() As BaseView
            Return CreateView("MyBandedGridView")
        End Function

        Protected Overrides Sub RegisterAvailableViewsCore(ByVal collection As InfoCollection)
            MyBase.RegisterAvailableViewsCore(collection)
            ' The custom registrator is added after the base registrations, so the standard view
            ' types stay available next to it.
            collection.Add(New MyBandedGridViewInfoRegistrator)
        End Sub
    End Class

    Public Class MyBandedGridView
        Inherits DevExpress.XtraGrid.Views.BandedGrid.BandedGridView

        ''' <summary>
        ''' Public so the owning form can assign it. Every print info created by this view receives
        ''' whatever value it holds when printing starts.
        ''' </summary>
        Public Rup As CRUP = Nothing
        ''' <summary>
        ''' Called by the registrator when the grid creates its default view.
        ''' </summary>
        Public Sub New(ByVal ownerGrid As DevExpress.XtraGrid.GridControl)
            MyBase.New(ownerGrid)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Must equal the registrator's ViewName so the grid pairs this view with
        ''' MyBandedGridViewInfo.
        ''' </summary>
        Protected Overrides ReadOnly Property ViewName() As String
            Get
                Return "MyBandedGridView"
            End Get
        End Property

        Protected Overrides Function CreatePrintInfoInstance(ByVal args As PrintInfoArgs) As BaseViewPrintInfo
            Return New MyBandedGridViewPrintInfo(args, Rup)
        End Function
    End Class


    Public Class MyBandedGridViewInfo
        Inherits DevExpress.XtraGrid.Views.BandedGrid.ViewInfo.BandedGridViewInfo
        Public Sub New(ByVal gridView As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView)
            MyBase.New(gridView)
        End Sub
        ''' <summary>
        ''' A minimum of 0 lets rows shrink to zero height instead of being held at the base
        ''' minimum.
        ''' </summary>
        Public Overrides ReadOnly Property MinRowHeight() As Integer
            Get
                Return 0
            End Get
        End Property
        ''' <summary>
        ''' Exposes the protected Bounds rectangle to outside callers.
        ''' </summary>
        Public ReadOnly Property MyBounds() As Rectangle
            Get
                Return Bounds
            End Get
        End Property
    End Class

    Public Class MyBandedGridViewInfoRegistrator
        Inherits BandedGridInfoRegistrator

        Public Overrides ReadOnly Property ViewName() As String
            Get
                Return "MyBandedGridView"
            End Get
        End Property

        Public Overrides Function CreateView(ByVal grid As GridControl) As BaseView
            Return New MyBandedGridView(grid)
        End Function

        Public Overrides Function CreateViewInfo(ByVal view As BaseView) As BaseViewInfo
            ' TryCast gives Nothing when the view is not a MyBandedGridView.
            Return New MyBandedGridViewInfo(TryCast(view, MyBandedGridView))
        End Function
    End Class

    Public Class MyBandedGridViewPrintInfo
        Inherits BandedGridViewPrintInfo

        ''' <summary>
        ''' Height of one summary line in the footer, and also the height of each caption row that
        ''' PrintRowFooter inserts.
        ''' </summary>
        Private footerPanelHeight As Integer = 20

        Private Rup As CRUP = Nothing

        Public Sub New(ByVal args As PrintInfoArgs, ByVal rup As CRUP)
            MyBase.New(args)
            Me.Rup = rup
        End Sub

        ''' <summary>
        ''' The footer is drawn as one panel brick, and every summary item becomes a text brick
        ''' inside it. Y advances by the panel's height only when at least one summary exists.
        ''' </summary>
        Public Overrides Sub PrintFooterPanel(ByVal graph As IBrickGraphics)
            If View.OptionsPrint.PrintFooter Then
                'Summary Item Count
                Dim summaryCount As Integer = 0
                ' The footer gets as many lines as the largest active summary count of any printed
                ' column. For example, columns with 1 and 3 active summaries give 3 lines.
                For Each pi As PrintColumnInfo In Columns
                    If pi.Column.Summary IsNot Nothing Then
                        summaryCount = Math.Max(pi.Column.Summary.ActiveCount, summaryCount)
                    End If
                Next
                ' With no active summaries, nothing is drawn and Y is left unchanged.
                If summaryCount = 0 Then
                    Return
                End If
                Dim bounds1 As Rectangle = Rectangle.Empty
                ' For example, 20 per line × RowLineCount 2 × 3 summary lines gives a 120-unit
                ' panel.
                Dim footerHeight As Integer = footerPanelHeight * RowLineCount * summaryCount
                'Panel bounds
                bounds1.Y = Y
                bounds1.X = Indent
                bounds1.Height = footerHeight
                bounds1.Width = fMaxRowWidth
                'Create bricks
                SetDefaultBrickStyle(graph, Bricks("FooterPanel"))
                ' Text bricks added to panelBrick.Bricks are placed relative to the panel, which
                ' is why Indent is later taken back off each cell's X.
                Dim panelBrick As IPanelBrick = DirectCast(DrawBrick(graph, "PanelBrick", bounds1), IPanelBrick)
                panelBrick.SeparableHorz = True
                Dim panelBricks As IList = panelBrick.Bricks

                Dim tmpBounds As Rectangle
                'Create PanelBrick for draw bricks
                UsePanelBrickDisableDrawing = True
                ' The style is cloned so the new padding does not change the shared "FooterPanel"
                ' style.
                Dim bs As BrickStyle = DirectCast(Bricks("FooterPanel").Clone(), BrickStyle)
                bs.Padding = New PaddingInfo(2, 2, 0, 0)
                graph.DefaultBrickStyle = bs
                Dim summaryItem As GridSummaryItem = Nothing
                For Each pi As PrintColumnInfo In Columns
                    If pi.Column.Summary IsNot Nothing Then
                        For j As Integer = 0 To pi.Column.Summary.ActiveCount - 1
                            ' The summary item is read through View.Columns by field name rather
                            ' than from pi.Column directly.
                            summaryItem = View.Columns(pi.Column.FieldName).Summary(j)
                            tmpBounds.X = pi.Bounds.X + Indent
                            ' xRbnd is a right edge that the cell may be stretched to reach. Zero
                            ' leaves the width as the column's own width.
                            Dim xRbnd As Integer = 0
                            ' iSum is the footer line this item occupies within its column. It
                            ' normally follows the summary index, but a "Rezerv_S" item is moved
                            ' to the last line.
                            Dim iSum As Integer = j

                            ' GoTo 1 jumps straight to Next, so this item gets no brick at all.
                            If Not Rup Is Nothing AndAlso Rup.asOldSPO AndAlso summaryItem.FieldName.Contains("HinEx") AndAlso pi.Column.FieldName.Contains("Экз") Then GoTo 1

                            ' Summaries under a "Name" column stretch to the right edge of the
                            ' band "grControlBand".
                            If pi.Column.FieldName.Contains("Name") Then
                                xRbnd = GetRectBand("grControlBand", Nothing)
                            Else
                                ' "Itog" items whose names start with Pr, PAtt or SPO3pp stretch
                                ' to "gridHoursBand" and skip the remaining band checks.
                                If summaryItem.FieldName.StartsWith("Pr") OrElse summaryItem.FieldName.StartsWith("PAtt") OrElse summaryItem.FieldName.StartsWith("SPO3pp") Then
                                    If summaryItem.FieldName.Contains("Itog") Then
                                        xRbnd = GetRectBand("gridHoursBand", Nothing)
                                        GoTo 2
                                    End If
                                End If

                                ' AndAlso binds tighter than OrElse. The condition therefore
                                ' matches ZET_ items (except ZET_C), any HinW item,
                                ' FooCtrl/Pr/PAtt/SPO3pp items without "Itog" under a "ЧасовИтого"
                                ' column, and Aud items under a ZET or "ЧасовИтого" column.
                                If summaryItem.FieldName.Contains("ZET_") AndAlso Not summaryItem.FieldName.Contains("ZET_C") OrElse _
                                    summaryItem.FieldName.Contains("HinW") OrElse _
                                    ((summaryItem.FieldName.StartsWith("FooCtrl") OrElse summaryItem.FieldName.StartsWith("Pr") OrElse summaryItem.FieldName.StartsWith("PAtt") OrElse summaryItem.FieldName.StartsWith("SPO3pp")) AndAlso Not summaryItem.FieldName.Contains("Itog") AndAlso pi.Column.FieldName.Contains("ЧасовИтого") OrElse summaryItem.FieldName.Contains("Aud") AndAlso (pi.Column.FieldName.Contains("ZET") OrElse pi.Column.FieldName.Contains("ЧасовИтого"))) Then

                                    ' This branch covers the HinW and prefixed items; ZET_ and Aud
                                    ' items go to the Else branch.
                                    If Not summaryItem.FieldName.Contains("ZET_") AndAlso Not summaryItem.FieldName.Contains("Aud") Then
                                        ' HinW items take this path only when there is no Rup or
                                        ' Rup.CountS is 0.
                                        If InStr(summaryItem.FieldName, "HinW") > 0 AndAlso (Not Rup Is Nothing AndAlso Rup?.CountS = 0 OrElse Rup Is Nothing) Then
                                            If Rup Is Nothing OrElse Not Rup?.asOldSPO Then
                                                ' The cell stretches to the left edge of the first
                                                ' "Экз" column in the owner band. If the owner band
                                                ' has none, it stretches to the band's right edge.
                                                xRbnd = GetRectBandSemExOrLast(CType(pi.Column, BandedGridColumn))
                                                GoTo 2
                                            End If
                                        End If
                                        ' The cell stretches to the owner band's right edge. When
                                        ' Rup.CountS > 0 it reaches the right edge of the band's
                                        ' outermost ancestor instead.
                                        xRbnd = GetRectParentBand(CType(pi.Column, BandedGridColumn), Rup?.CountS > 0)
                                    Else
                                        ' ZET_ and Aud items reach the outermost ancestor band
                                        ' when Rup.ZaochF is set or the item is a ZET_ summary.
                                        xRbnd = GetRectParentBand(CType(pi.Column, BandedGridColumn), Rup?.ZaochF OrElse summaryItem.FieldName.Contains("ZET_"))
                                    End If
                                ElseIf (summaryItem.FieldName.Contains("Rezerv_S")) Then
                                    ' The cell stretches to the owner band's right edge, and the
                                    ' item is forced onto the last footer line.
                                    xRbnd = GetRectParentBand(CType(pi.Column, BandedGridColumn))
                                    iSum = summaryCount - 1
                                End If
2:                          End If

                            ' This is the vertical offset inside the panel. For example, RowIndex
                            ' 1 with 3 summary lines and iSum 2 gives 1×20×3 + 20×2 = 100.
                            tmpBounds.Y = pi.RowIndex * footerPanelHeight * summaryCount + footerPanelHeight * iSum
                            ' The cell grows only when the target edge lies past the column's
                            ' right edge. For example, a column spanning 250–300 with xRbnd 420
                            ' becomes 170 wide.
                            tmpBounds.Width = pi.Bounds.Width + (If(xRbnd > pi.Bounds.Right, xRbnd - pi.Bounds.Right, 0))
                            tmpBounds.Height = footerPanelHeight * pi.RowCount

                            ' This cancels the Indent added earlier, so X is panel-relative again.
                            tmpBounds.X -= Indent 'Print Panel


                            If summaryItem.FieldName.StartsWith("FooCtrl") OrElse summaryItem.FieldName.StartsWith("Pr") OrElse summaryItem.FieldName.StartsWith("PAtt") OrElse summaryItem.FieldName.StartsWith("SPO3pp") Then
                                If InStr(summaryItem.FieldName, "Empty") > 0 Then
                                    ' An "Empty" summary gets a zero-size rectangle, so its brick
                                    ' takes up no space.
                                    tmpBounds = Rectangle.Empty
                                End If
                            End If
                            Dim textBrick As ITextBrick = DrawTextBrick(graph, summaryItem.GetDisplayText(summaryItem.SummaryValue, False), tmpBounds)
                            If InStr(pi.Column.FieldName, "Name") > 0 Then
                                textBrick.HorzAlignment = HorzAlignment.Near
                            End If
                            ' The raw value and format string are stored alongside the display
                            ' text so exports can keep the number.
                            textBrick.TextValue = summaryItem.SummaryValue
                            textBrick.TextValueFormatString = summaryItem.DisplayFormat
                            panelBricks.Add(textBrick)
1:                      Next

                    End If
                Next
                ' Y moves down by the whole panel, so the next section starts below the footer.
                Y += footerHeight
                UsePanelBrickDisableDrawing = False
            End If
        End Sub

        ''' <summary>
        ''' Searches the printed bands for one with the given name. When pb is given, the band's
        ''' parent must have the same name as pb. Returns that band's right edge, or 0 if no band
        ''' matches. With full set, it recurses through each parent, so the result is the right edge
        ''' of the outermost ancestor.
        ''' </summary>
        Private Function GetRectBand(ByVal name As String, ByVal pb As DevExpress.XtraGrid.Views.BandedGrid.GridBand, Optional full As Boolean = False) As Integer
            For Each p As PrintBandInfo In Bands
                Dim gb As DevExpress.XtraGrid.Views.BandedGrid.GridBand = p.Band.ParentBand
                If p.Band.Name = name Then
                    If pb Is Nothing OrElse (gb IsNot Nothing AndAlso pb.Name = gb.Name) Then
                        If full AndAlso gb IsNot Nothing Then
                            Return GetRectBand(gb.Name, gb.ParentBand, full)
                        End If
                        Return p.Bounds.Right
                    End If
                End If
            Next
            Return 0
        End Function

        ''' <summary>
        ''' Returns the left edge of the first printed column with this field name, or 0 if that
        ''' column is not printed.
        ''' </summary>
        Private Function GetRectCol(ByVal name As String) As Integer
            For Each p As PrintColumnInfo In Columns
                If p.Column.FieldName = name Then
                    Return p.Bounds.Left
                End If
            Next
            Return 0
        End Function

        ''' <summary>
        ''' The owner band's columns are checked in order, and the first one whose field name
        ''' contains "Экз" gives the edge. Without such a column, the owner band's own right edge is
        ''' used.
        ''' </summary>
        Private Function GetRectBandSemExOrLast(ByVal bgc As BandedGridColumn) As Integer
            If bgc IsNot Nothing And bgc.OwnerBand IsNot Nothing Then
                For Each col As BandedGridColumn In bgc.OwnerBand.Columns
                    If col.FieldName.Contains("Экз") Then
                        Return GetRectCol(col.FieldName)
                    End If
                Next
                Return GetRectBand(bgc.OwnerBand.Name, bgc.OwnerBand.ParentBand)
            End If
            Return 0
        End Function

        ''' <summary>
        ''' Gives the right edge of the column's owner band. With full set, it gives the edge of
        ''' that band's outermost ancestor.
        ''' </summary>
        Private Function GetRectParentBand(ByVal bgc As BandedGridColumn, Optional full As Boolean = False) As Integer
            If bgc IsNot Nothing And bgc.OwnerBand IsNot Nothing Then
                Return GetRectBand(bgc.OwnerBand.Name, bgc.OwnerBand.ParentBand, full)
            End If
            Return 0
        End Function
        ''' <summary>
        ''' In this mode, rows that IsANIPartORGIA accepts are skipped before the base call, so they
        ''' use no vertical space.
        ''' </summary>
        Protected Overrides Sub PrintDataRow(rowHandle As Integer, level As Integer)
            If Rup.EduAsp AndAlso Rup.OST = 3.75 AndAlso Constants.bPrintEduPart Then
                If IsANIPartORGIA(rowHandle) Then
                    Exit Sub
                End If
            End If
            MyBase.PrintDataRow(rowHandle, level)
        End Sub
        ''' <summary>
        ''' The base row footer is never called here. Instead, a single caption row may be drawn
        ''' after the last visible block of a plan part.
        ''' </summary>
        Protected Overrides Sub PrintRowFooter(prevRowHandle As Integer, rowHandle As Integer)
            If Rup.EduAsp AndAlso Rup.OST = 3.75 Then
                ' A part caption is wanted only if its print setting is on and the plan does not
                ' already report that part through HasANIPartEx or HasABasePartEx.
                Dim bPrintNI As Boolean = Rup.Settings.Print.Plan_PrintNIPartAttAsp2022 AndAlso Not Rup.ModulPlan.HasANIPartEx
                Dim bPrintBase As Boolean = Rup.Settings.Print.Plan_PrintBasePartAttAsp2022 AndAlso Not Rup.ModulPlan.HasABasePartEx

                If bPrintNI Or bPrintBase Then
                    Dim dr As System.Data.DataRow = View.GetDataRow(prevRowHandle)
                    If dr IsNot Nothing Then
                        ' The grid row is matched to its plan row through its "ID" column.
                        Dim fs As ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.FindByКод(dr("ID"))
                        If fs IsNot Nothing Then
                            ' The block counts only if it is not deleted and has a non-null old
                            ' code.
                            Dim fcb As ПланыЦиклыRow = Rup.PlanDS.ПланыЦиклы.FirstOrDefault(Function(blk) blk.RowState <> DataRowState.Deleted AndAlso Not blk.IsСтарыйКодNull AndAlso blk.Код = fs.КодБлока)
                            If fcb IsNot Nothing Then
                                ' Each flag stays set only when this row's block is the last
                                ' visible block of that part. Elsewhere both flags end up False
                                ' and nothing is drawn.
                                bPrintNI = If(Not Rup.ModulPlan.IsLastVisibleBlockInANIPart(fs.КодБлока), False, bPrintNI)
                                bPrintBase = If(Not Rup.ModulPlan.IsLastVisibleBlockInABasePart(fs.КодБлока), False, bPrintBase)
                                If bPrintBase Or bPrintNI Then
                                    Dim bounds1 As Rectangle = Rectangle.Empty
                                    bounds1.X = Indent
                                    bounds1.Width = fMaxRowWidth - bounds1.Left
                                    bounds1.Y = Y
                                    bounds1.Height = footerPanelHeight
                                    SetDefaultBrickStyle(Graph, Bricks("GroupRow"))
                                    Dim ss As String = ""
                                    ' If both flags remain set, the NI caption wins and only one
                                    ' row is drawn.
                                    If bPrintNI Then
                                        ss = "1.3 Промежуточная аттестация по этапам выполнения научного исследования"
                                    ElseIf bPrintBase Then
                                        ss = "2.3 Промежуточная аттестация по дисциплинам (модулям) и практике"
                                    End If
                                    DrawTextBrick(Graph, ss, bounds1)
                                    ' The caption takes exactly one footer line of height.
                                    Y = Y + bounds1.Height
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns False when the row has no data row or no matching plan row. Returns True when
        ''' its block is in the ANI part or its ТипОбъекта is 6.
        ''' </summary>
        Private Function IsANIPartORGIA(rowHandle As Integer) As Boolean
            Dim dr As System.Data.DataRow = View.GetDataRow(rowHandle)
            If dr IsNot Nothing Then
                Dim fs As ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.FindByКод(dr("ID"))
                If fs IsNot Nothing Then
                    If Rup.ModulPlan.IsBlockInANIPart(fs.КодБлока) OrElse (Not fs.IsТипОбъектаNull AndAlso fs.ТипОбъекта = 6) Then
                        Return True
                    End If
                End If
            End If
            Return False
        End Function

        Protected Overrides Sub PrintGroupRow(ByVal rowHandle As Integer, ByVal level As Integer)
            ' The SPO4p behaviour applies only to the view named "gvOPStructure".
            Dim EduSPO4p As Boolean = Rup.EduSPO4p AndAlso View.Name = "gvOPStructure"
            If Rup.EduAsp AndAlso Rup.OST = 3.75 AndAlso Constants.bPrintEduPart Then
                If IsANIPartORGIA(rowHandle) Then
                    Exit Sub
                End If
            End If
            ' The base group row is used when group footers print or in SPO4p mode. In SPO4p mode,
            ' groups whose text is blank after trimming are dropped.
            If View.OptionsPrint.PrintGroupFooter OrElse EduSPO4p Then
                If Not EduSPO4p OrElse CType(View, GridView).GetGroupRowDisplayText(rowHandle).Trim <> "" Then
                    MyBase.PrintGroupRow(rowHandle, level)
                End If
            Else
                ' Without group footers, groups with blank text are skipped entirely and use no
                ' height.
                If CType(View, GridView).GetGroupRowDisplayText(rowHandle).Trim = "" Then Return

                Dim bounds1 As Rectangle = Rectangle.Empty
                ' The group row is indented by its nesting level, and its width shrinks by the
                ' same amount.
                bounds1.X = Indent + level * ViewViewInfo.LevelIndent
                bounds1.Width = fMaxRowWidth - bounds1.Left
                bounds1.Y = Y
                bounds1.Height = CurrentRowHeight
                SetDefaultBrickStyle(Graph, Bricks("GroupRow"))
                DrawGroupTextBrick(Graph, bounds1, rowHandle)
                Y = Y + bounds1.Height

            End If
        End Sub

        ''' <summary>
        ''' Draws a panel that holds the group text and then one centred brick per visible
        ''' row-footer cell. The group text fills the space up to the first such cell.
        ''' </summary>
        Protected Overridable Sub DrawGroupTextBrick(ByVal graph As IBrickGraphics, ByVal bounds As Rectangle, ByVal rowHandle As Integer)
            Dim firstEntry As Boolean = False
            Dim x As Integer = 0
            Dim ib As IPanelBrick = DirectCast(DrawBrick(graph, "PanelBrick", bounds), IPanelBrick)
            Dim bricks As IList = ib.Bricks
            UsePanelBrickDisableDrawing = True
            Dim textBrick As ITextBrick
            Dim footerOffset As Rectangle = bounds
            ib.SeparableHorz = True
            For Each pi As PrintColumnInfo In Columns
                If CType(View, GridView).IsShowRowFooterCell(rowHandle, pi.Column) Then
                    x = pi.Bounds.X + Indent
                    If Not firstEntry Then
                        ' The group caption is added only once, before the first footer cell. Its
                        ' width runs from the panel's left edge to that cell's X.
                        textBrick = DrawTextBrick(graph, CType(View, GridView).GetGroupRowDisplayText(rowHandle), New Rectangle(0, 0, x, bounds.Height))
                        bricks.Add(textBrick)
                        firstEntry = True
                    End If
                    ' A cell starting left of the indented panel is clipped. For example, x 30 and
                    ' panel X 50 with width 80 give X 50 and width 60.
                    If x < footerOffset.X Then
                        bounds.Width = pi.Bounds.Width - (footerOffset.X - x)
                        bounds.X = footerOffset.X
                    Else
                        bounds.X = x
                        bounds.Width = pi.Bounds.Width
                    End If
                    bounds.Y = pi.RowIndex * CurrentRowHeight + 1 + Y
                    bounds.Height = pi.RowCount * CurrentRowHeight
                    ' Coordinates become panel-relative with Y 0, so each footer cell lines up
                    ' with the top of the group row.
                    bounds = New Rectangle(bounds.X - footerOffset.X, 0, bounds.Width, bounds.Height)
                    textBrick = DrawTextBrick(graph, CType(View, GridView).GetRowFooterCellText(rowHandle, pi.Column), bounds)
                    textBrick.HorzAlignment = HorzAlignment.Center
                    ' A regular font replaces whatever style the group-row brick style supplies.
                    textBrick.Font = New Font(textBrick.Font, FontStyle.Regular)
                    textBrick.Padding = New PaddingInfo(0, 0, 0, 0)
                    bricks.Add(textBrick)
                End If
            Next
            ' Restores normal drawing, so later bricks are drawn directly rather than collected
            ' into a panel.
            UsePanelBrickDisableDrawing = False
        End Sub
    End Class
#End Region

End Namespace
