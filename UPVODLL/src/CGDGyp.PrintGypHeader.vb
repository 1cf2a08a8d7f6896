' Builds the top and bottom parts of a printed schedule on the FlexCell grid fGridPrint: a header
' of optional text rows, approval blocks, a symbol legend and agreement-signature blocks.
' PrintGypHeader must run first, because it cuts the grid back to one row and then appends each
' enabled part below the last. It reserves rows for the OOP/profile text and passes the starting
' row to PrintUtv, which draws approval blocks there. PrintUtv sets the shared field ext_print_row
' to the row padded for a signature image, and UpdateRowHeigth skips that row so auto-fitting
' keeps the padding. PrintGypLegend and PrintGypSoglInfo append their rows after whatever the grid
' already holds.
Option Strict Off
Option Explicit On

Imports SOLBEFEN.[Global]

Partial Public Class CGDGyp

#Region "PrintGYP"

    ''' <summary>
    ''' Merges the range and writes the text into its top-left cell with the given font and
    ''' alignment. Only the first row of the range is resized, even when the range covers several
    ''' rows.
    ''' </summary>
    Private Sub SetData(ByVal [text] As String, ByVal grid As FlexCell.Grid, ByVal range As FlexCell.Range, ByVal fnt As Font, Optional ByVal heigth As Integer = 0, Optional ByVal alignment As FlexCell.AlignmentEnum = FlexCell.AlignmentEnum.CenterMiddle)
        ' A height of zero means the text is measured, with 18 as the minimum; a caller that
        ' passes an explicit height skips the measuring.
        If heigth = 0 Then
            heigth = GetHeightRectangle([text], grid, range, fnt, 18)
        End If
        range.WrapText = True
        range.Merge()
        With grid.Cell(range.FirstRow, range.FirstCol)
            .Text = [text]
            .FontName = fnt.Name
            .FontBold = fnt.Bold
            .FontSize = fnt.Size
            .Alignment = alignment
        End With
        ' The height only grows, so when several calls write into one row, the tallest content
        ' wins.
        If grid.Row(range.FirstRow).Height < heigth Then
            grid.Row(range.FirstRow).Height = heigth
        End If
    End Sub

    ''' <summary>
    ''' No return type is declared, so under Option Strict Off the result is an Object holding an
    ''' Integer. It estimates wrapped height by counting wrapped lines and multiplying by the font
    ''' height. Example: range width 100, space 5, three words each 40 wide. The first word gives
    ''' 45, the second gives 45+40+5=90, which fits. The last word gives 90+40=130, which does not
    ''' fit, so a new line starts at 40. That is 2 lines; with font height 16 the result is max(32,
    ''' 18) = 32.
    ''' </summary>
    Public Function GetHeightRectangle(ByVal [text] As String, ByVal grid As FlexCell.Grid, ByVal range As FlexCell.Range, ByVal fnt As Font, Optional ByVal defh As Integer = 18)
        ' Line breaks become pipes and then split points, and empty pieces are dropped, so blank
        ' lines add no height and a literal pipe in the text also breaks a line. Empty text gives
        ' zero lines, and defh is returned.
        Dim txt() As String = [text].Replace(vbCrLf, "|").Split(New Char() {"|"c}, System.StringSplitOptions.RemoveEmptyEntries)
        ' Text is measured with the grid control's own Graphics, so widths match its device; it is
        ' disposed after the loop.
        Dim g As Graphics = grid.CreateGraphics()
        Dim w_space As Single = g.MeasureString(" ", fnt).Width
        Dim lines As Integer = 0
        Dim rangeW As Integer = 0
        ' The available width is the sum of the widths of every column in the range, compared
        ' directly with the measured pixel widths.
        For i As Integer = range.FirstCol To range.LastCol
            rangeW += grid.Column(i).Width
        Next
        Dim rheigth As Integer = defh
        ' startDel stays 0, so every wrapped line starts with no indent.
        Dim startDel As Integer = 0
        For Each line As String In txt
            Dim ws As Single = startDel
            lines += 1
            Dim s As String() = line.Split(" ")
            For k As Integer = 0 To s.Length - 1
                ' The first word of each source line is taken even if it is wider than the range,
                ' so an over-long word counts as one line. No trailing space is added after the
                ' last word.
                If k = 0 OrElse ws + g.MeasureString(s(k), fnt).Width + If(k = (s.Length - 1), 0, w_space) <= rangeW Then
                    ws += g.MeasureString(s(k), fnt).Width + If(k = (s.Length - 1), 0, w_space)
                Else
                    lines += 1
                    ' The word that did not fit becomes the start of the new line's width.
                    ws = startDel + g.MeasureString(s(k), fnt).Width + If(k = (s.Length - 1), 0, w_space)
                End If
            Next
        Next
        g.Dispose()
        ' fnt.Height is the font's line spacing, so lines times this height approximates the block
        ' height.
        rheigth = Math.Max(lines * (fnt.Height), rheigth)
        Return rheigth
    End Function

    ''' <summary>
    ''' Auto-fits rows 0 through endRowIndex inclusive. It skips ext_print_row, hidden rows, and
    ''' rows under 18 high, which are the fixed spacers. When ext_print_row is -1, that test skips
    ''' nothing.
    ''' </summary>
    Private Sub UpdateRowHeigth(ByVal grid As FlexCell.Grid, ByVal endRowIndex As Integer)
        For r As Integer = 0 To endRowIndex
            If r <> ext_print_row AndAlso grid.Row(r).Visible AndAlso grid.Row(r).Height >= 18 Then 'грубовато отсеиваются все строки заголовка
                grid.Row(r).AutoFit()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does nothing unless GYP_Personal is set. Each enabled part adds rows merged across columns 1
    ''' to Cols-1, so column 0 holds no header text.
    ''' </summary>
    Private Sub PrintGypHeader()
        If myGYP.RUP.Settings.Print.GYP_Personal Then
            With Me.fGridPrint
                ' At least 53 columns are needed by the fixed offsets used here and in the legend.
                ' The fourth legend entry ends at column 4*13 = 52.
                If .Cols < 53 Then .Cols = 53
                ' Drops every row after the first; row 0 becomes a 3-high spacer, so earlier grid
                ' content is discarded.
                .Rows = 1
                .Row(0).Height = 3
                Dim irow As Integer = 0
                ' The colontitle text goes into a small left-aligned row followed by a 5-high
                ' spacer row.
                If myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintColontitle Then
                    .Rows += 1
                    irow = .Rows - 1
                    .Range(irow, 1, irow, .Cols - 1).WrapText = True
                    .Range(irow, 1, irow, .Cols - 1).Merge()
                    With .Cell(irow, 1)
                        .Text = myGYP.RUP.RUPInfoForPrint(False, True)
                        .FontName = "Arial"
                        .FontSize = 8
                        .Alignment = FlexCell.AlignmentEnum.LeftMiddle
                    End With
                    .Row(irow).AutoFit()
                    .Rows += 1
                    irow = .Rows - 1
                    .Row(irow).Height = 5
                End If
                If myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintMinistery Then
                    ' Each non-blank line of the ministry title gets its own bold, centred row.
                    For Each s As String In myGYP.RUP.Title.RUPMinistry.Replace(vbCrLf, "|").Split(New Char() {"|"c}, System.StringSplitOptions.RemoveEmptyEntries)
                        .Rows += 1
                        irow = .Rows - 1
                        .Range(irow, 1, irow, .Cols - 1).WrapText = True
                        .Range(irow, 1, irow, .Cols - 1).Merge()
                        With .Cell(irow, 1)
                            .Text = s
                            .FontName = "Arial"
                            .FontBold = True
                            .FontSize = 11
                            .Alignment = FlexCell.AlignmentEnum.CenterMiddle
                        End With
                        .Row(irow).AutoFit()
                    Next
                End If
                If myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintOrganisation Then
                    .Rows = .Rows + 1
                    irow = .Rows - 1
                    .Range(irow, 1, irow, .Cols - 1).WrapText = True
                    .Range(irow, 1, irow, .Cols - 1).Merge()
                    With .Cell(irow, 1)
                        Dim txt As String = ""
                        Try
                            ' Looks up the full organisation name in Филиалы by КодОрганизации;
                            ' the null-conditional yields Nothing when no row matches. Any
                            ' exception is swallowed, leaving txt as far as it was built.
                            txt = PDes.RUP.PlanDS.Филиалы.Rows.Find(Main.GetValueIsDBNull(PDes.RUP.MyPlanRow("КодОрганизации")))?.Item("Полное_название")
                            ' When a subdivision code is present, its full name is added on a
                            ' second line.
                            If Not PDes.RUP.MyPlanRow.IsКодПодразделенияNull Then
                                txt &= vbCrLf & PDes.RUP.PlanDS.Филиалы.Rows.Find(Main.GetValueIsDBNull(PDes.RUP.MyPlanRow.КодПодразделения))?.Item("Полное_название")
                            End If
                        Catch ee As Exception
                        End Try
                        ' A fixed name replaces an empty result only when GetIndividualNumber
                        ' returns "0000".
                        If txt = "" AndAlso Main.GetIndividualNumber() = "0000" Then
                            txt = "Колледж прикладных технологий города Примерска"
                        End If
                        .Text = txt
                        .FontName = "Arial"
                        .FontSize = 10
                        .Alignment = FlexCell.AlignmentEnum.CenterMiddle
                    End With
                    .Row(irow).AutoFit()
                End If
                If myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintCaption Then
                    .Rows = .Rows + 1
                    irow = .Rows - 1
                    .Range(irow, 1, irow, .Cols - 1).WrapText = True
                    .Range(irow, 1, irow, .Cols - 1).Merge()
                    With .Cell(irow, 1)
                        Dim ch As String = ""
                        Dim cg As String = ""
                        Dim cc As Integer = 0
                        Dim cv As Integer = 0
                        ' Collects the courses from 1 to CountC that pass three filters. With
                        ' GYP_PrintActiveCourse, only the active course passes. With
                        ' GYP_PrintCoursesWithCont, only courses with contingent pass. When hiding
                        ' empty courses and not printing only the active course, a course needs a
                        ' cell of this schedule whose activity is not GYPSymbol.Inoe. cc counts
                        ' passing courses and cv keeps the last. Example: courses 1 and 3 pass,
                        ' giving ch "1, 3", cc 2 and cv 3.
                        For i As Integer = 1 To CountC
                            If (Not myGYP.RUP.Settings.Print.GYP_PrintActiveCourse) OrElse i = myGYP.ActiveCourse Then
                                If (Not myGYP.RUP.Settings.Print.GYP_PrintCoursesWithCont) OrElse (HasContingent(i)) Then
                                    If (myGYP.RUP.Settings.Print.GYP_PrintActiveCourse) OrElse (Not myGYP.RUP.Settings.Print.GYP_HideEmptyCourses) OrElse (myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("КодГрафика=" & Main.GetValueIsDBNull(myGYP.RUP.MyPlanRow("КодГрафика")) & " and Курс=" & i & " and КодВидаДеятельности<>" & GYPSymbol.Inoe).Count > 0) Then
                                        ch &= If(ch = "", "", ", ") & i
                                        cc += 1
                                        cv = i
                                    End If
                                End If
                            End If
                        Next
                        ' Example: "1, 3" becomes " 1, 3 курса".
                        If ch <> "" Then
                            ch = " " & ch & " курса"
                        End If
                        ' The course list is cleared only from the caption; cc and cv still drive
                        ' the year below.
                        If Not myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintCoursesInPageCaption Then ch = ""
                        ' For a new-format schedule, more than one course switches
                        ' PrintCurrentYear off in the shared settings object, and that change
                        ' remains for later readers. Exactly one course adds that course's year.
                        ' With no course, cv is 0 and no year is added. The old format takes the
                        ' year from the title.
                        If myGYP.RUP.IsNewGYP Then
                            If cc > 1 Then
                                myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintCurrentYear = False
                            ElseIf cv > 0 Then
                                cg = " на " & PrintYearByCourse(cv) & " учебный год"
                            End If
                        Else
                            cg = PrintYearFromTitle(Me.PDes)
                        End If
                        .Text = "Календарный учебный график" & cg & ch & PrintEduForm(Me.PDes) & PrintYearBegin(Me.PDes)
                        .FontName = "Arial"
                        .FontSize = 10
                        .Alignment = FlexCell.AlignmentEnum.CenterMiddle
                    End With
                    .Row(irow).AutoFit()
                End If

                ' bRow is the first row after the caption. Without multi-sign, the OOP text stops
                ' 16 columns short of the right edge so the 15-column approval block fits beside
                ' it. With 53 columns, the OOP text spans 1..36 and the approval block spans
                ' 38..52.
                Dim bRow As Integer = .Rows
                Dim bCol As Integer = If(PDes.RUP.Title.IsMultiSign, .Cols, .Cols - 16)
                Dim oop As String = ""
                If PDes.RUP.OOPRow IsNot Nothing Then
                    oop = PDes.RUP.OOPRow.Шифр & " " & PDes.RUP.OOPRow.Название
                End If
                Dim profil As String = ""
                ' A profile is printed only when the active OOP has a parent OOP; in that case the
                ' active OOP's own name is used.
                If Not PDes.RUP.MyPlanRow.IsКодАктивногоООПNull AndAlso PDes.RUP.PlanDS.ООП.FindByКод(PDes.RUP.MyPlanRow.КодАктивногоООП) IsNot Nothing AndAlso Not PDes.RUP.PlanDS.ООП.FindByКод(PDes.RUP.MyPlanRow.КодАктивногоООП).IsКодРодительскогоООПNull Then
                    profil = PDes.RUP.PlanDS.ООП.FindByКод(PDes.RUP.MyPlanRow.КодАктивногоООП).Название
                End If
                If myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintOOP OrElse myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintProfile Then
                    ' Three rows are added and the text goes into the last one. Without
                    ' multi-sign, PrintUtv starts at bRow, so its first three rows share these
                    ' rows and the OOP text sits level with the approver text.
                    .Rows = .Rows + 3
                    irow = .Rows - 1
                    .Range(irow, 1, irow, bCol - 1).WrapText = True
                    .Range(irow, 1, irow, bCol - 1).Merge()
                    With .Cell(irow, 1)
                        .Text = If(myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintOOP, PDes.RUP.Title.SpecCaptionPrint & ": " & oop, "") & If(profil <> "" AndAlso myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintProfile, vbCrLf & PDes.RUP.NameProfil & ": " & profil, "")
                        .FontName = "Arial"
                        .FontSize = 10
                        .Alignment = FlexCell.AlignmentEnum.RightTop
                    End With
                    .Row(irow).AutoFit()
                End If

                ' With multi-sign, the approval blocks start below the OOP text instead of beside
                ' it.
                If PDes.RUP.Title.IsMultiSign Then
                    bRow = .Rows
                End If
                ' When no approval is printed, the two empty reserved rows are hidden; the row
                ' holding the OOP text stays visible.
                If myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintApprove OrElse myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintESign Then
                    PrintUtv(bRow)
                ElseIf myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintOOP OrElse myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintProfile Then
                    .Row(.Rows - 3).Visible = False
                    .Row(.Rows - 2).Visible = False
                End If


            End With


        End If

    End Sub

    ''' <summary>
    ''' Each approval block uses four rows from bRow: the heading, a 2-high spacer, the approver
    ''' text, and a 10-high spacer. Blocks are 15 columns wide (2*7+1). Without multi-sign, one
    ''' block sits at the right edge and the loop ends after it. With multi-sign, blocks alternate
    ''' left and right, and every third block starts a new pair below the current last row.
    ''' </summary>
    Private Sub PrintUtv(ByVal bRow As Integer)

        With Me.fGridPrint

            Dim bmp As Bitmap = Nothing
            ' The image is registered under the key "sign" so that SetImage can later place it in
            ' the merged cell.
            If PDes.RUP.Settings.Print.GYP_HeaderSettings.PrintESign Then
                bmp = PDes.DTitle.GetSignImage()
                If bmp IsNot Nothing Then
                    .Images.Add(bmp, "sign")
                End If
            End If

            Dim bCol As Integer = .Cols
            Dim colW As Integer = 7
            Dim spacW As Integer = 1
            Dim bColumnW As Integer = colW * 2 + spacW

            Dim aps As List(Of ApproveRow)
            ' When the list is empty or e-sign printing is on, it is replaced by one ApproveRow
            ' over a new empty ДолжностныеЛица row. That prints a blank approver block, and the
            ' temporary table is disposed after the loop.
            aps = PDes.RUP.Title.GetApprove(2)
            Dim dts As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаDataTable = Nothing
            If aps.Count = 0 OrElse PDes.RUP.Settings.Print.GYP_HeaderSettings.PrintESign Then
                dts = New SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаDataTable
                aps = New List(Of ApproveRow)
                aps.Add(New ApproveRow(dts.NewДолжностныеЛицаRow, Nothing))
            End If

            Dim utv_c As Integer = 0
            Dim iutv_bRow As Integer = 0
            For Each a As ApproveRow In aps
                'Utv
                utv_c += 1
                If utv_c > 2 Then
                    utv_c = 1
                    bRow = .Rows
                End If
                iutv_bRow = 0
                ' Example with 53 columns: in multi-sign mode, the left block starts at column 1
                ' and the right at 53-15-1 = 37 (37..51). In single mode, the block starts at 38
                ' (38..52).
                Dim bc As Integer = If(PDes.RUP.Title.IsMultiSign, If(utv_c = 1, 1, bCol - bColumnW - 1), bCol - bColumnW)
                iutv_bRow = bRow
                ' Rows are added only when the block reaches past the current last row; the
                ' reserved OOP rows are reused when present.
                If iutv_bRow > .Rows - 1 Then .Rows = iutv_bRow + 1
                .Range(iutv_bRow, bc, iutv_bRow, bc + bColumnW - 1).WrapText = True
                .Range(iutv_bRow, bc, iutv_bRow, bc + bColumnW - 1).Merge()
                With .Cell(iutv_bRow, bc)
                    .Text = "УТВЕРЖДАЮ"
                    .FontName = "Arial"
                    .FontSize = 10
                    .Alignment = FlexCell.AlignmentEnum.CenterMiddle
                End With
                .Row(iutv_bRow).AutoFit()

                iutv_bRow = bRow + 1
                If iutv_bRow > .Rows - 1 Then .Rows = iutv_bRow + 1
                .Row(iutv_bRow).Height = 2

                iutv_bRow = bRow + 2
                If iutv_bRow > .Rows - 1 Then .Rows = iutv_bRow + 1
                .Range(iutv_bRow, bc, iutv_bRow, bc + bColumnW - 1).WrapText = True
                .Range(iutv_bRow, bc, iutv_bRow, bc + bColumnW - 1).Merge()

                With .Cell(iutv_bRow, bc)
                    .Text = a.GetFullText(False)
                    .FontName = "Arial"
                    .FontSize = 10
                    .Alignment = FlexCell.AlignmentEnum.CenterTop
                End With
                ' The field is reset for each block, so after the loop it holds the e-sign row of
                ' the last block, or -1.
                ext_print_row = -1
                If PDes.RUP.Settings.Print.GYP_HeaderSettings.PrintESign Then
                    ' With an e-sign, the heading, spacer and text rows are merged into one cell
                    ' and the text row is padded so the three rows total at least 100. Example:
                    ' 20+2+30 = 52, so the text row grows by 48. The top-left text is then cleared
                    ' and the image is shown.
                    .Range(bRow, bc, iutv_bRow, bc + bColumnW - 1).Merge()
                    Dim band_height As Integer = 0
                    For i As Integer = bRow To iutv_bRow
                        band_height += .Row(i).Height
                    Next
                    If band_height < 100 Then
                        .Row(iutv_bRow).Height = .Row(iutv_bRow).Height + (100 - band_height)
                    End If

                    .Cell(bRow, bc).Text = ""
                    .Cell(bRow, bc).SetImage("sign")
                    ' Recording the row makes UpdateRowHeigth leave the padded height alone.
                    ext_print_row = iutv_bRow
                Else
                    .Row(iutv_bRow).AutoFit()
                End If
                iutv_bRow = bRow + 3
                If iutv_bRow > .Rows - 1 Then .Rows = iutv_bRow + 1
                .Row(iutv_bRow).Height = 10
                If Not PDes.RUP.Title.IsMultiSign Then
                    Exit For
                End If
            Next
            If dts IsNot Nothing Then
                dts.Dispose()
            End If

        End With

    End Sub

    ''' <summary>
    ''' No return type is declared, so the Boolean comes back as an Object. The query covers every
    ''' cell in ПланыГрафикиЯчейки, not only the current schedule's.
    ''' </summary>
    Private Function NeedSymbolInLegend(ByVal id As Integer)
        Return myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности=" & id).Length > 0
    End Function

    ''' <summary>
    ''' Lays out legend entries four per band, each 13 columns wide: a bordered symbol cell at
    ''' 1+colc*13, then a description merged over the next 12 columns. Example: colc 2 puts the
    ''' symbol at column 27 and the description at 28..39. strc counts the rows the current band
    ''' uses, so the next band starts below them.
    ''' </summary>
    Private Sub PrintGypLegend(ByVal CopyT As Integer)
        If Not myGYP.RUP.Settings.Print.GYP_Personal Then Exit Sub
        If Not myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintLegend Then Exit Sub
        With Me.fGridPrint
            ' Two rows are added; the first of them later becomes the 5-high spacer above the
            ' first band.
            .Rows += 2
            Dim bRow As Integer = .Rows - 1
            Dim s As String = ""
            Dim strc As Integer = 0
            Dim colc As Integer = 0
            Dim irow As Integer = bRow
            For Each c As CSymbol In myGYP.SymbolsColl
                If c.Code <> GYPSymbol.Inoe AndAlso (NeedSymbolInLegend(c.Code)) Then
                    ' After the fourth entry, the next band starts strc rows lower plus one spacer
                    ' row.
                    If colc > 3 Then
                        colc = 0
                        irow += strc + 1
                        strc = 0
                    End If
                    If .Rows <= irow Then
                        .Rows = irow + 1
                    End If
                    If colc = 0 Then
                        .Row(irow - 1).Height = 5
                    End If
                    .Cell(irow, 1 + colc * 13).Text = c.Symbol
                    .Cell(irow, 1 + colc * 13).Alignment = FlexCell.AlignmentEnum.CenterMiddle
                    .Cell(irow, 1 + colc * 13).Border(FlexCell.EdgeEnum.edgeAll) = FlexCell.LineStyleEnum.Thin
                    .Range(irow, 2 + colc * 13, irow, (colc + 1) * 13).Merge()
                    s = myGYP.GetSpecSymName(c.Code)
                    .Cell(irow, 2 + colc * 13).Text = If(s = "", c.Name, s)
                    .Cell(irow, 2 + colc * 13).Alignment = FlexCell.AlignmentEnum.LeftTop
                    .Cell(irow, 2 + colc * 13).WrapText = True
                    .Row(irow).AutoFit()
                    ' Only an entry in the first column adds to strc, so that column sets the
                    ' band's base height.
                    If colc = 0 Then strc += 1
                    ' For the practice symbol, up to five practice kinds are checked. A kind is
                    ' listed when its symbol exists and ПланыСтроки has a distributed practice row
                    ' with that ВидПрактики value. Each listed kind adds a bordered label row
                    ' below, and the description is merged down over those rows. CopyT = 1 stops
                    ' after the first kind found.
                    If c.Code = GYPSymbol.Praktika Then
                        Dim irows As Integer = 0
                        Dim svid As Integer = 0
                        Dim sname As String = ""
                        For iv As Integer = 1 To 5
                            Select Case iv
                                Case 1
                                    irows = GYPSymbol.UchebnayaPractika : svid = 4 : sname = "tdpY---"
                                Case 2
                                    irows = GYPSymbol.PredipPractika : svid = 8 : sname = "tdp--N-"
                                Case 3
                                    irows = GYPSymbol.IspitatilPractika : svid = 7 : sname = "tdp-P--"
                                Case 4
                                    irows = GYPSymbol.NauchIssled : svid = 72 : sname = "tdp---R"
                                Case 5
                                    irows = GYPSymbol.Studencheskaya : svid = 22 : sname = "tdp--S-"
                            End Select
                            If myGYP.Symbol(irows) IsNot Nothing Then
                                If PDes.RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & TypeObject.Row & " And ВидПрактики=" & svid & " And РассредПрактика=True").Count > 0 Then
                                    If .Rows <= irow + strc Then
                                        .Rows = irow + strc + 1
                                    End If
                                    .Range(irow, 2 + colc * 13, irow + strc, (colc + 1) * 13).Merge()
                                    .Cell(irow + strc, 1 + colc * 13).Text = sname
                                    .Cell(irow + strc, 1 + colc * 13).Border(FlexCell.EdgeEnum.edgeAll) = FlexCell.LineStyleEnum.Thin

                                    strc += 1
                                    If CopyT = 1 Then Exit For
                                End If
                            End If
                        Next
                    End If

                    colc += 1
                End If
            Next
            ' When any cell has IsDist = 1, a distance-learning entry marked "@" is added using
            ' the same band-wrapping rules as the symbols.
            If PDes.RUP.PlanDS.ПланыГрафикиЯчейки.Select("IsDist = 1").Length > 0 Then
                If colc > 3 Then
                    colc = 0
                    irow += strc + 1
                    strc = 0
                End If
                If .Rows <= irow Then
                    .Rows = irow + 1
                End If
                If colc = 0 Then
                    .Row(irow - 1).Height = 5
                End If
                .Cell(irow, 1 + colc * 13).Text = "@"
                .Cell(irow, 1 + colc * 13).Alignment = FlexCell.AlignmentEnum.CenterMiddle
                .Cell(irow, 1 + colc * 13).Border(FlexCell.EdgeEnum.edgeAll) = FlexCell.LineStyleEnum.Thin
                .Range(irow, 2 + colc * 13, irow, (colc + 1) * 13).Merge()
                s = "Дистанционное обучение"
                .Cell(irow, 2 + colc * 13).Text = s
                .Cell(irow, 2 + colc * 13).Alignment = FlexCell.AlignmentEnum.LeftTop
                .Cell(irow, 2 + colc * 13).WrapText = True
                .Row(irow).AutoFit()

            End If

        End With
    End Sub

    Private Sub PrintGypSoglInfo()
        If Not myGYP.RUP.Settings.Print.GYP_Personal Then Exit Sub
        If Not myGYP.RUP.Settings.Print.GYP_HeaderSettings.PrintSigns Then Exit Sub

        With Me.fGridPrint

            Dim bCol As Integer = .Cols
            Dim colW As Integer = 11
            Dim spacW As Integer = 3
            Dim bColumnW As Integer = colW * 2 + spacW

            .Rows += 1
            .Row(.Rows - 1).Height = 5
            Dim bRow As Integer = .Rows

            ' Keys of the result are looked up as branch codes in Филиалы, and each value is a
            ' list of signers with Должность and ФИО. If the result is Nothing, the method returns
            ' after the 5-high spacer row has been added.
            Dim d = PDes.RUP.Title.GetSigns(2)
            If d Is Nothing Then Exit Sub
            Dim utv_c As Integer = 0
            Dim iutv_bRow As Integer = 0
            ' Blocks pair left and right in multi-sign mode exactly as in PrintUtv, with a third
            ' group starting a new pair below.
            For di As Integer = 1 To d.Count
                Dim DR = d.Values(di - 1)
                utv_c += 1
                If utv_c > 2 Then
                    utv_c = 1
                    bRow = .Rows
                End If
                iutv_bRow = 0
                Dim bc As Integer = If(PDes.RUP.Title.IsMultiSign, If(utv_c = 1, 1, bCol - bColumnW - 1), bCol - bColumnW)
                Dim fil = PDes.RUP.PlanDS.Филиалы.FindByКод_филиала(d.Keys(di - 1))
                iutv_bRow = bRow
                If iutv_bRow > .Rows - 1 Then .Rows = iutv_bRow + 1
                .Range(iutv_bRow, bc, iutv_bRow, bc + bColumnW - 1).WrapText = True
                .Range(iutv_bRow, bc, iutv_bRow, bc + bColumnW - 1).Merge()
                With .Cell(iutv_bRow, bc)
                    ' In multi-sign mode the heading names the branch by its short name, or stays
                    ' bare if the branch is not found.
                    .Text = If(PDes.RUP.Title.IsMultiSign, "СОГЛАСОВАНИЕ " & If(fil IsNot Nothing, fil.Краткое_Название, ""), "СОГЛАСОВАНО")
                    .FontName = "Arial"
                    .FontSize = 10
                    .Alignment = FlexCell.AlignmentEnum.LeftTop
                End With
                .Row(iutv_bRow).AutoFit()

                iutv_bRow += 1
                If iutv_bRow > .Rows - 1 Then .Rows = iutv_bRow + 1
                .Row(iutv_bRow).Height = 5

                ' Each signer takes one text row followed by a 5-high spacer row.
                For Each cs In DR
                    Dim dnn As String = cs.Должность
                    Dim fnn As String = cs.ФИО

                    iutv_bRow += 1
                    If iutv_bRow > .Rows - 1 Then .Rows = iutv_bRow + 1
                    .Range(iutv_bRow, bc, iutv_bRow, bc + colW - 1).WrapText = True
                    .Range(iutv_bRow, bc, iutv_bRow, bc + colW - 1).Merge()
                    With .Cell(iutv_bRow, bc)
                        .Text = dnn & " "
                        .FontName = "Arial"
                        .FontSize = 10
                        .Alignment = FlexCell.AlignmentEnum.LeftMiddle
                    End With
                    .Range(iutv_bRow, bc + colW, iutv_bRow, bc + colW + spacW - 1).WrapText = True
                    .Range(iutv_bRow, bc + colW, iutv_bRow, bc + colW + spacW - 1).Merge()
                    .Range(iutv_bRow, bc + colW, iutv_bRow, bc + colW + spacW - 1).Borders(FlexCell.EdgeEnum.edgeBottom) = FlexCell.LineStyleEnum.Thin
                    .Range(iutv_bRow, bc + colW + spacW, iutv_bRow, bc + bColumnW - 1).WrapText = True
                    .Range(iutv_bRow, bc + colW + spacW, iutv_bRow, bc + bColumnW - 1).Merge()
                    With .Cell(iutv_bRow, bc + colW + spacW)
                        .Text = fnn
                        .FontName = "Arial"
                        .FontSize = 10
                        .Alignment = FlexCell.AlignmentEnum.RightMiddle
                    End With
                    .Row(iutv_bRow).AutoFit()

                    iutv_bRow += 1
                    If iutv_bRow > .Rows - 1 Then .Rows = iutv_bRow + 1
                    .Row(iutv_bRow).Height = 5
                Next

                ' Without multi-sign, only the first group of signers is printed.
                If Not PDes.RUP.Title.IsMultiSign Then
                    Exit For
                End If

            Next

        End With
    End Sub

#End Region

End Class
