' Describes plan columns by an ID, names, an abbreviation and several flags, and draws DevExpress
' grid group-row summaries in place under their columns. CColumn is a plain record. Its
' HasHoursForm indexer picks one of three hour-form flags by a HoursForm value.
' CDisplayedSummaryIntoRow takes summary items from a view's GroupSummary, paints the group row,
' then writes each value centred under its column with black separator lines. The shared gridInfo
' field is filled by GetColumnBounds and read by the drawing code, so a column's bounds must be
' fetched before that field is used.
Imports System.Drawing
Imports DevExpress.Utils.Text
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Drawing
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports SOLBEFEN.Global

''' <summary>
''' Holds one column's identity and display flags. Only ID, FullName and Name are fixed after
''' construction; the rest have setters.
''' </summary>
Public Class CColumn
    Private fPlanMod As CPlanModule

    Private fID As Integer
    Private fName As String
    Private fFullName As String
    Private fAbbr As String
    Private fIsMain As Boolean
    Private fIsAud As Boolean
    Private fIsVisible As Boolean

    Private fHasInter As Boolean
    Private fHasDistH As Boolean
    Private fHasPrPreparing As Boolean

    ''' <summary>
    ''' Every flag defaults to False, so a column built from only its ID and names is hidden, not
    ''' main, not auditory and has none of the three hour forms.
    ''' </summary>
    Public Sub New(ByVal vID As Integer, _
                   ByVal vFullName As String, _
                   ByVal vName As String, _
                   ByVal vAbbr As String, _
                   Optional ByVal vIsMain As Boolean = False, _
                   Optional ByVal vIsVisible As Boolean = False, _
                   Optional ByVal vIsAud As Boolean = False, _
                   Optional ByVal vHasInter As Boolean = False, _
                   Optional ByVal vHasDistH As Boolean = False, _
                   Optional ByVal vHasPrPreparing As Boolean = False)
        fID = vID
        fName = vName
        fFullName = vFullName

        fAbbr = vAbbr
        fIsMain = vIsMain
        fIsAud = vIsAud
        fIsVisible = vIsVisible

        fHasInter = vHasInter
        fHasDistH = vHasDistH
        fHasPrPreparing = vHasPrPreparing
    End Sub

    ''' <summary>
    ''' Sets only FullName and Name. ID stays 0, Abbr stays Nothing and all flags stay False.
    ''' </summary>
    Public Sub New(ByVal vNameDS As String, _
                   ByVal vUsedName As String)
        fFullName = vNameDS
        fName = vUsedName
    End Sub

    Public ReadOnly Property ID() As Integer
        Get
            Return fID
        End Get
    End Property
    Public ReadOnly Property FullName() As String
        Get
            Return fFullName
        End Get
    End Property
    Public ReadOnly Property Name() As String
        Get
            Return fName
        End Get
    End Property
    Public Property Abbr() As String
        Get
            Return fAbbr
        End Get
        Set(ByVal value As String)
            fAbbr = value
        End Set
    End Property

    Public Property IsMain() As Boolean
        Get
            Return fIsMain
        End Get
        Set(ByVal value As Boolean)
            fIsMain = value
        End Set
    End Property

    Public Property IsAud() As Boolean
        Get
            Return fIsAud
        End Get
        Set(ByVal value As Boolean)
            fIsAud = value
        End Set
    End Property

    ''' <summary>
    ''' The work kind's Аудиторный flag, held in IsAud (see Main.GetColumnVZColl).
    ''' </summary>
    Public Sub SetInAuditory(ByVal value As Boolean)
        fIsAud = value
    End Sub

    ''' <summary>
    ''' The work kind's Контактный flag. A column keeps no contact flag of its own: the contact
    ''' totals are built from СправочникВидыРабот, which the caller has already changed.
    ''' </summary>
    Public Sub SetInContact(ByVal value As Boolean)
    End Sub

    ''' <summary>
    ''' Same effect as assigning HasInter.
    ''' </summary>
    Public Sub SetInter(ByVal value As Boolean)
        fHasInter = value
    End Sub

    Public Property IsVisible() As Boolean
        Get
            Return fIsVisible
        End Get
        Set(ByVal value As Boolean)
            fIsVisible = value
        End Set
    End Property

    Public Property HasInter() As Boolean
        Get
            Return fHasInter
        End Get
        Set(ByVal value As Boolean)
            fHasInter = value
        End Set
    End Property

    Public Property HasDistH() As Boolean
        Get
            Return fHasDistH
        End Get
        Set(ByVal value As Boolean)
            fHasDistH = value
        End Set
    End Property

    Public Property HasPrPreparing() As Boolean
        Get
            Return fHasPrPreparing
        End Get
        Set(ByVal value As Boolean)
            fHasPrPreparing = value
        End Set
    End Property

    ''' <summary>
    ''' Default indexer. HoursForm.Inter returns HasInter, DistH returns HasDistH and PrPreparing
    ''' returns HasPrPreparing. Any other value, including Nothing, falls through to False.
    ''' </summary>
    Default Public ReadOnly Property HasHoursForm(ByVal vHoursForm As Object) As Boolean
        Get
            Select Case vHoursForm
                Case HoursForm.Inter
                    Return fHasInter
                Case HoursForm.DistH
                    Return fHasDistH
                Case HoursForm.PrPreparing
                    Return fHasPrPreparing
            End Select
            Return False
        End Get
    End Property
End Class

''' <summary>
''' Draws group summaries inside the group row itself, one value under each summary's column.
''' </summary>
Public Class CDisplayedSummaryIntoRow
    ''' <summary>
    ''' View info of the grid whose column was last measured. GetColumnBounds(column) refreshes it,
    ''' and the drawing code reads the fixed-left and fixed-right area edges from it.
    ''' </summary>
    Private gridInfo As GridViewInfo = Nothing

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Keeps only GridGroupSummaryItem entries whose summary type is not None. An empty list makes
    ''' DrawSummaryValues draw nothing.
    ''' </summary>
    Public Function ExtractSummaryItems(ByVal view As GridView) As ArrayList
        Dim vArray As New ArrayList
        For Each summaryItem As GridSummaryItem In view.GroupSummary
            If TypeOf summaryItem Is GridGroupSummaryItem AndAlso summaryItem.SummaryType <> DevExpress.Data.SummaryItemType.None Then
                vArray.Add(summaryItem)
            End If
        Next summaryItem
        Return vArray
    End Function

    ''' <summary>
    ''' Paints the appearance background over the row bounds, then lets the grid's own group-row
    ''' painter draw the row on top. It expects e.Painter and e.Info to be the group-row painter and
    ''' info.
    ''' </summary>
    Public Sub DrawBackground(ByVal e As RowObjectCustomDrawEventArgs, ByVal view As GridView)
        Dim painter As GridGroupRowPainter = TryCast(e.Painter, GridGroupRowPainter)
        Dim info As GridGroupRowInfo = TryCast(e.Info, GridGroupRowInfo)
        e.Appearance.DrawBackground(e.Cache, info.Bounds)
        painter.ElementsPainter.GroupRow.DrawObject(info)
    End Sub

    ''' <summary>
    ''' For each item, it finds the column's bounds and fits a rectangle to the formatted text. It
    ''' then clears that rectangle, draws separator lines chosen by grid and column, and writes the
    ''' text. vDRUP supplies the two known grids and the plan module's queries about the first and
    ''' last visible columns.
    ''' </summary>
    Public Sub DrawSummaryValues(ByVal e As RowObjectCustomDrawEventArgs, ByVal view As GridView, ByVal items As ArrayList, _
                                 ByVal vDRUP As CGD_RUP)
        ' Nothing when the row handle has no group summary values; then nothing is drawn.
        Dim values As Hashtable = view.GetGroupSummaryValues(e.RowHandle)
        If values IsNot Nothing Then
            For Each item As GridGroupSummaryItem In items
                ' This call also refreshes gridInfo, which the lines below read. A column missing
                ' from the view gives an empty rectangle, and the item is skipped.
                Dim r As Rectangle = GetColumnBounds(view, item)
                ' The column edges are saved before r is replaced by the narrower text rectangle,
                ' so separators sit on column borders rather than on text edges.
                Dim vLeft As Integer = r.Left, vRight As Integer = r.Right
                If (Not r.IsEmpty) Then
                    Dim text As String = item.GetDisplayText(values(item), False)
                    ' Returns Rectangle.Empty when the text would fall under the fixed-left or
                    ' fixed-right area.
                    r = CalcSummaryRect(text, e, _
                        view.Columns(item.FieldName))
                    e.Appearance.DrawBackground(e.Graphics, e.Cache, r)
                    ' Border line one pixel inside the right edge of the fixed-left area.
                    e.Graphics.DrawLine(Pens.Black, gridInfo.ViewRects.FixedLeft.Right - 1, r.Top, gridInfo.ViewRects.FixedLeft.Right - 1, r.Bottom)

                    ' On the reduced grid, four named columns get lines at both edges. The ZET
                    ' columns get a doubled left line, and HoursItogo gets a doubled right line.
                    If view Is vDRUP.DReduceNew.Grid Then
                        If item.FieldName = "ZETExp" Or item.FieldName = "ZETPereatt" Or item.FieldName = "HoursItogo" Or item.FieldName = "HoursPereatt" Then
                            e.Graphics.DrawLine(Pens.Black, vLeft - 1, r.Top, vLeft - 1, r.Bottom)
                            e.Graphics.DrawLine(Pens.Black, vRight - 1, r.Top, vRight - 1, r.Bottom)
                        End If
                        If item.FieldName = "ZETExp" Or item.FieldName = "ZETPereatt" Then
                            e.Graphics.DrawLine(Pens.Black, vLeft, r.Top, vLeft, r.Bottom)
                        End If
                        If item.FieldName = "HoursItogo" Then
                            e.Graphics.DrawLine(Pens.Black, vRight, r.Top, vRight, r.Bottom)
                        End If
                    Else
                        ' Other grids are treated as banded. Lines are drawn when the band is
                        ' fixed, or when it scrolls and both the text and the column's left edge
                        ' lie right of the fixed area. This keeps lines out of the frozen columns.
                        If TryCast(view, BandedGridView).Columns(item.FieldName).OwnerBand.Fixed Or _
                            (TryCast(view, BandedGridView).Columns(item.FieldName).OwnerBand.Fixed = FixedStyle.None And r.X > gridInfo.ViewRects.FixedLeft.Right And vLeft - 1 >= gridInfo.ViewRects.FixedLeft.Right) Then
                            e.Graphics.DrawLine(Pens.Black, vLeft - 1, r.Top, vLeft - 1, r.Bottom)
                            If (vRight <> gridInfo.ViewRects.FixedLeft.Right - 1) Then e.Graphics.DrawLine(Pens.Black, vRight - 1, r.Top, vRight - 1, r.Bottom)
                        End If
                        ' On the main grid, a doubled right border is drawn after ZETFact when
                        ' HinZET is visible, and after ZETExp when ZETFact is hidden. It is also
                        ' drawn after the last visible total-hours column when
                        ' VisSokrColumn(False) is True. And binds tighter than Or, so that last
                        ' test applies only to the final case.
                        If view Is vDRUP.DPlanModule.MainGrid AndAlso ((item.FieldName = "ZETFact" And view.Columns(item.FieldName).Visible And view.Columns("HinZET").Visible) _
                            Or (item.FieldName = "ZETExp" And view.Columns(item.FieldName).Visible And Not view.Columns("ZETFact").Visible) _
                            Or item.FieldName = vDRUP.DPlanModule.LastItogHoursColVisible And vDRUP.DPlanModule.VisSokrColumn(False) = True) Then
                            e.Graphics.DrawLine(Pens.Black, vRight - 1, r.Top, vRight - 1, r.Bottom)
                            ' The last total-hours column gets its second line inside, at vRight -
                            ' 2; the others get it outside, at vRight.
                            If item.FieldName = vDRUP.DPlanModule.LastItogHoursColVisible Then
                                e.Graphics.DrawLine(Pens.Black, vRight - 2, r.Top, vRight - 2, r.Bottom)
                            Else
                                e.Graphics.DrawLine(Pens.Black, vRight, r.Top, vRight, r.Bottom)
                            End If
                        End If
                        ' With no sessions, vZET is empty. The vZET <> "" check below is needed
                        ' because InStr with an empty search string returns 1 and would match
                        ' every field.
                        Dim vZET As String = If(vDRUP.RUP.CountS = 0, "", vDRUP.DPlanModule.FirstHoursSesColVisible())
                        ' Marks the start of a column group. This covers fields containing the
                        ' first visible ZET-or-hours column name, except the HPlan, Inter, Dist
                        ' and PrPreparing variants, ZETFact and HinZET. It also covers the first
                        ' total-hours column, Kaf, Cmpt, the first control column, and fields
                        ' containing the first session-hours column. Matching is by substring.
                        If (InStr(item.FieldName, vDRUP.DPlanModule.FirstZETorHoursColVisible(False)) > 0 And InStr(item.FieldName, "HPlan") = 0 And InStr(item.FieldName, "Inter") = 0 And InStr(item.FieldName, "Dist") = 0 And InStr(item.FieldName, "PrPreparing") = 0 And item.FieldName <> "ZETFact" And item.FieldName <> "HinZET") _
                            Or item.FieldName = vDRUP.DPlanModule.FirstItogHoursColVisible() Or item.FieldName = "Kaf" Or item.FieldName = "Cmpt" Or item.FieldName = vDRUP.DPlanModule.FirstControlColVisible Or (InStr(item.FieldName, vZET) > 0 And vZET <> "" And InStr(item.FieldName, "HPlan") = 0 And InStr(item.FieldName, "Inter") = 0 And InStr(item.FieldName, "Dist") = 0 And InStr(item.FieldName, "PrPreparing") = 0) Then
                            ' Same fixed-area guard as above, but it tests vLeft and draws on the
                            ' column edge itself.
                            If TryCast(view, BandedGridView).Columns(item.FieldName).OwnerBand.Fixed Or _
                                (TryCast(view, BandedGridView).Columns(item.FieldName).OwnerBand.Fixed = FixedStyle.None And r.X > gridInfo.ViewRects.FixedLeft.Right And vLeft >= gridInfo.ViewRects.FixedLeft.Right) Then
                                e.Graphics.DrawLine(Pens.Black, vLeft, r.Top, vLeft, r.Bottom)
                                e.Graphics.DrawLine(Pens.Black, vRight - 1, r.Top, vRight - 1, r.Bottom)
                            End If
                        End If
                    End If
                    ' The text is drawn last so the lines above cannot cover it.
                    e.Appearance.DrawString(e.Cache, text, r)
                End If
            Next item
        End If
    End Sub

    ''' <summary>
    ''' A field name the view does not know yields a zero rectangle, which counts as empty.
    ''' </summary>
    Private Function GetColumnBounds(ByVal view As GridView, ByVal item As GridGroupSummaryItem) As Rectangle
        Dim column As BandedGridColumn = view.Columns(item.FieldName)
        If column Is Nothing Then Return New Rectangle()
        Return GetColumnBounds(column)
    End Function

    ''' <summary>
    ''' Bounds of the column's header cell in the current view info, or Rectangle.Empty when the
    ''' column has no info there.
    ''' </summary>
    Private Function GetColumnBounds(ByVal column As BandedGridColumn) As Rectangle
        gridInfo = column.View.GetViewInfo()
        Dim info As GridColumnInfoArgs = gridInfo.ColumnsInfo(column)
        If Not info Is Nothing Then
            Return info.Bounds
        End If
        Return Rectangle.Empty
    End Function

    ''' <summary>
    ''' The width is the measured text width plus one pixel. A scrollable column is dropped when its
    ''' right edge minus that width is left of the fixed-left area's right edge. It is also dropped
    ''' when its right edge reaches the fixed-right area.
    ''' </summary>
    Private Function CalcSummaryRect(ByVal text As String, ByVal e As RowObjectCustomDrawEventArgs, ByVal column As BandedGridColumn) As Rectangle
        Dim r As Rectangle = GetColumnBounds(column)
        Dim size As SizeF = TextUtils.GetStringSize(e.Graphics, text, e.Appearance.Font)
        Dim width As Integer = Convert.ToInt32(size.Width) + 1
        If Not gridInfo.ViewRects.FixedLeft.IsEmpty Then
            Dim left As Integer = gridInfo.ViewRects.FixedLeft.Right
            If r.Right - width - left < 0 AndAlso column.OwnerBand.Fixed = FixedStyle.None Then
                Return Rectangle.Empty
            End If
        End If
        If Not gridInfo.ViewRects.FixedRight.IsEmpty Then
            If gridInfo.ViewRects.FixedRight.Left <= r.Right AndAlso column.OwnerBand.Fixed = FixedStyle.None Then
                Return Rectangle.Empty
            End If
        End If
        Dim vStep As Integer = 0
        Try
            ' Columns before HinZET shift 2 pixels right. Without HinZET, ?. gives Nothing, the
            ' comparison yields Nothing and no shift follows. Any other lookup failure is
            ' swallowed, leaving vStep at 0.
            If column.AbsoluteIndex < gridInfo.View.Columns("HinZET")?.AbsoluteIndex Then
                vStep = 2
            End If
        Catch ex As Exception

        End Try
        r = FixLeftEdge(width, r, vStep)
        r.Width = r.Width
        ' The vertical extent comes from the row, not from the header cell measured above.
        r.Y = e.Bounds.Y
        r.Height = e.Bounds.Height - 2
        Return PreventSummaryTextOverlapping(e, r)
    End Function

    ''' <summary>
    ''' Centres the text in the cell. For a 100-pixel cell and 40-pixel text, left = 60, so X moves
    ''' by 30 + vStep and the width drops to 70. A text at least as wide as the cell leaves the
    ''' rectangle unchanged.
    ''' </summary>
    Private Function FixLeftEdge(ByVal width As Integer, ByVal result As Rectangle, ByVal vStep As Integer) As Rectangle
        Dim left As Integer = result.Width - width
        If left > 0 Then
            result.X = result.X + (left \ 2 + vStep)
            result.Width -= left \ 2
        End If
        Return result
    End Function

    ''' <summary>
    ''' Keeps the summary clear of the group caption, which starts 10 pixels right of the expand
    ''' button. Example: with the caption ending at 150 and a rectangle at X 120 with width 80, the
    ''' result has X 150 and width 50. A caption ending past the rectangle's right edge gives width
    ''' 0.
    ''' </summary>
    Private Function PreventSummaryTextOverlapping(ByVal e As RowObjectCustomDrawEventArgs, ByVal rect As Rectangle) As Rectangle
        Dim group As GridGroupRowInfo = CType(e.Info, GridGroupRowInfo)
        Dim leftX As Integer = group.ButtonBounds.Right + 10
        Dim width As Integer = TextUtils.GetStringSize(e.Graphics, group.GroupText, e.Appearance.Font).Width
        Dim leftEdge As Integer = CType(group, GridRowInfo).ViewInfo.ViewRects.FixedLeft.Left
        Dim textBounds As New Rectangle(leftX, 0, width, CType(e.Info, GridGroupRowInfo).Bounds.Height)
        If textBounds.Right > rect.X Then
            If textBounds.Right > rect.Right Then
                rect.Width = 0
            Else
                rect.Width -= (textBounds.Right - rect.X)
                rect.X = textBounds.Right
            End If
        End If
        Return rect
    End Function
End Class
