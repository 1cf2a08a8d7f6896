' Lays out the header and footer areas of printed reports with DevExpress BrickGraphics: ministry,
' organisation and caption lines, OOP and profile lines, an approval (УТВЕРЖДАЮ) block or
' electronic-signature image, and a footer of agreement (СОГЛАСОВАНО) signatures. Each Print*
' helper reads either EduPart_HeaderSettings or NIRPart_HeaderSettings according to the shared
' bPrintEduPart flag, so the same code serves both report kinds. Widths come from pageWidth,
' approvePartWidth and approveEmptyWidth. Every brick is drawn through GetTextBrick, whose
' returned position and height let callers stack the next brick directly below.
' CreateReportHeaderArea and CreateReportFooterArea take the sender and CreateAreaEventArgs of an
' area-creation event.
Imports SOLBEFEN
Imports System.Drawing
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.XtraRichEdit.API.Native


Module PrintHeaderFooter
	''' <summary>
	''' Each flag helper below returns the matching setting from the edu or the NIR header block,
	''' chosen by bPrintEduPart; only one of the two branches can apply.
	''' </summary>
	Private Function PrintMinistery(ByVal PDes As CGD_RUP) As Boolean
		Return (bPrintEduPart AndAlso PDes.RUP.Settings.Print.EduPart_HeaderSettings.PrintMinistery) _
			OrElse (Not bPrintEduPart AndAlso PDes.RUP.Settings.Print.NIRPart_HeaderSettings.PrintMinistery)
	End Function

	Private Function PrintColontitle(ByVal PDes As CGD_RUP) As Boolean
		Return (bPrintEduPart AndAlso PDes.RUP.Settings.Print.EduPart_HeaderSettings.PrintColontitle) _
			OrElse (Not bPrintEduPart AndAlso PDes.RUP.Settings.Print.NIRPart_HeaderSettings.PrintColontitle)
	End Function

	Private Function PrintCaption(ByVal PDes As CGD_RUP) As Boolean
		Return (bPrintEduPart AndAlso PDes.RUP.Settings.Print.EduPart_HeaderSettings.PrintCaption) _
			OrElse (Not bPrintEduPart AndAlso PDes.RUP.Settings.Print.NIRPart_HeaderSettings.PrintCaption)
	End Function

	Private Function PrintOOP(ByVal PDes As CGD_RUP) As Boolean
		Return (bPrintEduPart AndAlso PDes.RUP.Settings.Print.EduPart_HeaderSettings.PrintOOP) _
			OrElse (Not bPrintEduPart AndAlso PDes.RUP.Settings.Print.NIRPart_HeaderSettings.PrintOOP)
	End Function

	Private Function PrintProfile(ByVal PDes As CGD_RUP) As Boolean
		Return (bPrintEduPart AndAlso PDes.RUP.Settings.Print.EduPart_HeaderSettings.PrintProfile) _
			OrElse (Not bPrintEduPart AndAlso PDes.RUP.Settings.Print.NIRPart_HeaderSettings.PrintProfile)
	End Function

	Private Function PrintOrganisation(ByVal PDes As CGD_RUP) As Boolean
		Return (bPrintEduPart AndAlso PDes.RUP.Settings.Print.EduPart_HeaderSettings.PrintOrganisation) _
			OrElse (Not bPrintEduPart AndAlso PDes.RUP.Settings.Print.NIRPart_HeaderSettings.PrintOrganisation)
	End Function

	Private Function PrintApprove(ByVal PDes As CGD_RUP) As Boolean
		Return (bPrintEduPart AndAlso PDes.RUP.Settings.Print.EduPart_HeaderSettings.PrintApprove) _
			OrElse (Not bPrintEduPart AndAlso PDes.RUP.Settings.Print.NIRPart_HeaderSettings.PrintApprove)
	End Function

	Private Function PrintESign(ByVal PDes As CGD_RUP) As Boolean
		Return (bPrintEduPart AndAlso PDes.RUP.Settings.Print.EduPart_HeaderSettings.PrintESign) _
			OrElse (Not bPrintEduPart AndAlso PDes.RUP.Settings.Print.NIRPart_HeaderSettings.PrintESign)
	End Function

	Private Function PrintSigns(ByVal PDes As CGD_RUP) As Boolean
		Return (bPrintEduPart AndAlso PDes.RUP.Settings.Print.EduPart_HeaderSettings.PrintSigns) _
			OrElse (Not bPrintEduPart AndAlso PDes.RUP.Settings.Print.NIRPart_HeaderSettings.PrintSigns)
	End Function

	''' <summary>
	''' Maps Title.FormType 1, 2 and 3 to a caption suffix; any other type, or the setting being
	''' off, yields an empty string so the caption is unchanged.
	''' </summary>
	Private Function PrintEduForm(ByVal PDes As CGD_RUP) As String
		If (bPrintEduPart AndAlso PDes.RUP.Settings.Print.EduPart_HeaderSettings.PrintEduForm) _
			OrElse (Not bPrintEduPart AndAlso PDes.RUP.Settings.Print.NIRPart_HeaderSettings.PrintEduForm) Then

			If PDes.RUP.Title.FormType = 1 Then
				Return " очной формы обучения"
			ElseIf PDes.RUP.Title.FormType = 2 Then
				Return " заочной формы обучения"
			ElseIf PDes.RUP.Title.FormType = 3 Then
				Return " очно-заочной формы обучения"
			Else
				Return ""
			End If
		Else
			Return ""
		End If
	End Function

	''' <summary>
	''' Returns a " &lt;year&gt; года набора" suffix only when the plan row has a start year and the
	''' setting is on; the null check comes first so the typed property is never read while null.
	''' </summary>
	Private Function PrintYearBegin(ByVal PDes As CGD_RUP) As String
		If Not PDes.RUP.MyPlanRow.IsГодНачалаПодготовкиNull Then
			If (bPrintEduPart AndAlso PDes.RUP.Settings.Print.EduPart_HeaderSettings.PrintYearBegin) _
				OrElse (Not bPrintEduPart AndAlso PDes.RUP.Settings.Print.NIRPart_HeaderSettings.PrintYearBegin) Then

				Return " " & PDes.RUP.MyPlanRow.ГодНачалаПодготовки & " года набора"
			End If
		End If

		Return ""
	End Function

	''' <summary>
	''' Sums GetBandWidth over the visible bands of the DPlanModule main grid; hidden bands add
	''' nothing.
	''' </summary>
	Private Function GetGridWidth(PDes As CGD_RUP) As Integer
		Dim nWidth As Integer = 0

		For Each bnd As DevExpress.XtraGrid.Views.BandedGrid.GridBand In PDes.DPlanModule.MainGrid.Bands
			If bnd.Visible Then
				nWidth += PDes.DPlanModule.GetBandWidth(bnd)
			End If
		Next

		Return nWidth
	End Function

	''' <summary>
	''' Width available for header text. It depends on settings only when sender is a
	''' PrintableComponentLink and bPrintEduPart is set: in percent mode it is 105000 \
	''' Plan_ViewTypeValue (100 gives 1050), otherwise grid width \ Plan_ViewTypeValue. Every other
	''' case returns 1050. This is integer division, so Plan_ViewTypeValue must be nonzero.
	''' </summary>
	Private Function pageWidth(ByVal sender As Object, PDes As CGD_RUP) As Integer
		If TypeOf sender Is DevExpress.XtraPrinting.PrintableComponentLink Then
			Dim nWidth As Integer = GetGridWidth(PDes)

			If bPrintEduPart Then
				If PDes.RUP.Settings.Print.Plan_ViewTypePercent Then
					Return 105000 \ PDes.RUP.Settings.Print.Plan_ViewTypeValue
				Else
					Return nWidth \ PDes.RUP.Settings.Print.Plan_ViewTypeValue
				End If
			Else
				Return 1050
			End If
		Else
			Return 1050
		End If
	End Function

	''' <summary>
	''' Width of one approval or signature column, derived like pageWidth: 20000 \
	''' Plan_ViewTypeValue in percent mode (100 gives 200), otherwise a sixth of the scaled grid
	''' width, and 180 by default.
	''' </summary>
	Private Function approvePartWidth(ByVal sender As Object, PDes As CGD_RUP, sign As Boolean) As Integer
		If TypeOf sender Is DevExpress.XtraPrinting.PrintableComponentLink Then
			Dim nWidth As Integer = GetGridWidth(PDes)

			If bPrintEduPart Then
				If PDes.RUP.Settings.Print.Plan_ViewTypePercent Then
					Return 20000 \ PDes.RUP.Settings.Print.Plan_ViewTypeValue
				Else
					Return nWidth \ PDes.RUP.Settings.Print.Plan_ViewTypeValue \ 6
				End If
			Else
				Return 180
			End If
		Else
			Return 180
		End If
	End Function

	''' <summary>
	''' Width of the blank underline cell between post and name in the footer: 5000 \
	''' Plan_ViewTypeValue in percent mode (100 gives 50), otherwise a twenty-first of the scaled
	''' grid width, and 50 by default.
	''' </summary>
	Private Function approveEmptyWidth(ByVal sender As Object, PDes As CGD_RUP) As Integer
		If TypeOf sender Is DevExpress.XtraPrinting.PrintableComponentLink Then
			Dim nWidth As Integer = GetGridWidth(PDes)

			If bPrintEduPart Then
				If PDes.RUP.Settings.Print.Plan_ViewTypePercent Then
					Return 5000 \ PDes.RUP.Settings.Print.Plan_ViewTypeValue
				Else
					Return nWidth \ PDes.RUP.Settings.Print.Plan_ViewTypeValue \ 21
				End If
			Else
				Return 50
			End If
		Else
			Return 50
		End If
	End Function

	''' <summary>
	''' Stacks the enabled title lines top-down, each starting at the previous brick's bottom
	''' (endtb.Y + endtb.Height) or at 0 if nothing has been drawn yet, and then places the approval
	''' block.
	''' </summary>
	Public Sub CreateReportHeaderArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs, ByVal PDes As CGD_RUP, ByVal Caption As String)
		Dim endtb As MyTextBrick = Nothing

		Dim nMaxTextWidth As Integer = pageWidth(sender, PDes)
		' Twice the approval column width is reserved at the right edge for the approval block;
		' with the default of 180 this is 360.
		Dim approvetopOffset As Integer = approvePartWidth(sender, PDes, False) * 2

		If PrintMinistery(PDes) Then
			endtb = GetTextBrick(PDes.RUP.Title.RUPMinistry.Replace("|", ControlChars.CrLf), e.Graph, New System.Drawing.Font("Tahoma", 10, FontStyle.Bold), _
							   System.Drawing.Color.Black, System.Drawing.Color.Transparent, 0, 0, nMaxTextWidth)
		End If

		If PrintOrganisation(PDes) Then
			endtb = GetTextBrick(PDes.RUP.Title.OrgName, e.Graph, New System.Drawing.Font("Tahoma", 10), System.Drawing.Color.Black, _
							   System.Drawing.Color.Transparent, 0, If(endtb Is Nothing, 0, endtb.Y + endtb.Height), nMaxTextWidth)
		End If

		If PrintCaption(PDes) Then
			endtb = GetTextBrick(Caption & PrintEduForm(PDes) & PrintYearBegin(PDes), e.Graph, New System.Drawing.Font("Tahoma", 10, FontStyle.Bold), _
							   System.Drawing.Color.Black, System.Drawing.Color.Transparent, 0, If(endtb Is Nothing, 0, endtb.Y + endtb.Height), nMaxTextWidth)
		End If

		' ypos marks where the approval block starts: directly under the caption lines, so in
		' single-sign mode it sits beside the OOP and profile lines.
		Dim ypos As Integer = If(endtb Is Nothing, 0, endtb.Y + endtb.Height)
		' In single-sign mode the OOP and profile lines are narrowed by the reserved approval
		' width plus 10 so they stay clear of the block; for example 1050 - 360 - 10 = 680. In
		' multi-sign mode they keep the full width.
		Dim nMaxTextWidthTmp As Integer = If(PDes.RUP.Title.IsMultiSign, nMaxTextWidth, nMaxTextWidth - approvetopOffset - 10)

		Dim SpecText As String = If(PDes.RUP.OOPRow Is Nothing, "", PDes.RUP.OOPRow.Шифр & " " & PDes.RUP.OOPRow.Название)
		Dim profilename As String = ""

		' A profile name is shown only when the plan's active OOP row exists and has a parent OOP;
		' a top-level OOP leaves profilename empty, so the profile line is skipped.
		If Not PDes.RUP.MyPlanRow.IsКодАктивногоООПNull Then
			Dim OOPRow As dsSOLBEFEN.ООПRow = PDes.RUP.PlanDS.ООП.FindByКод(PDes.RUP.MyPlanRow.КодАктивногоООП)
			If Not OOPRow Is Nothing Then
				If Not OOPRow.IsКодРодительскогоООПNull Then profilename = OOPRow.Название
			End If
		End If

		If PrintOOP(PDes) Then
			endtb = GetTextBrick(PDes.RUP.Title.SpecCaptionPrint & ": " & SpecText, e.Graph, New System.Drawing.Font("Tahoma", 10), _
							   System.Drawing.Color.Black, System.Drawing.Color.Transparent, 0, If(endtb Is Nothing, 0, endtb.Y + endtb.Height), nMaxTextWidthTmp, , , , System.Drawing.StringAlignment.Near)
		End If
		If profilename <> "" Then
			If PrintProfile(PDes) Then
				endtb = GetTextBrick(PDes.RUP.NameProfil & ":" & profilename, e.Graph, New System.Drawing.Font("Tahoma", 10), _
							   System.Drawing.Color.Black, System.Drawing.Color.Transparent, 0, If(endtb Is Nothing, 0, endtb.Y + endtb.Height), nMaxTextWidthTmp, , , , System.Drawing.StringAlignment.Near)
			End If
		End If
		' In multi-sign mode the approvals move below everything drawn so far, because they span
		' two columns across the page.
		If PDes.RUP.Title.IsMultiSign Then ypos = If(endtb Is Nothing, 0, endtb.Y + endtb.Height)

		' Обработка утверждения
		If PrintApprove(PDes) OrElse PrintESign(PDes) Then
			PrintUtv(sender, ypos, e.Graph, PDes)
		End If

	End Sub

	''' <summary>
	''' Draws the approval blocks starting at ypos. Each block is "УТВЕРЖДАЮ", a 5-unit gap, the
	''' approver's text and a 10-unit gap, all at the reserved approval width. Entries come from
	''' Title.GetApprove with 3 for the edu part and 4 otherwise.
	''' </summary>
	Private Sub PrintUtv(ByVal sender As Object, ypos As Integer, gr As BrickGraphics, PDes As CGD_RUP)
		Dim nMaxTextWidth As Integer = pageWidth(sender, PDes)
		Dim approvetopOffset As Integer = approvePartWidth(sender, PDes, False) * 2
		Dim strUtvList As List(Of ApproveRow) = PDes.RUP.Title.GetApprove(If(bPrintEduPart, 3, 4))
		Dim dtUtv As dsSOLBEFEN.ДолжностныеЛицаDataTable = Nothing

		' With no approvers, a single blank row from a throwaway ДолжностныеЛица table keeps one
		' empty block printed; that table is disposed at the end.
		If strUtvList.Count = 0 Then
			dtUtv = New dsSOLBEFEN.ДолжностныеЛицаDataTable
			strUtvList = New List(Of ApproveRow)

			strUtvList.Add(New ApproveRow(dtUtv.NewДолжностныеЛицаRow, Nothing))
		End If

		' With electronic signature on, the list is emptied, so only the signature image (90 units
		' high, zoomed to fit) and a 5-unit gap below it are drawn at the right edge.
		If PrintESign(PDes) Then
			' Печатаем поле с электронной подписью
			strUtvList.Clear()

			Dim strtMaxWidth As Integer = nMaxTextWidth - approvetopOffset
			Dim h As Integer = 90

			gr.DrawImage(PDes.DTitle.GetSignImage, _
						   New RectangleF(strtMaxWidth, ypos, approvetopOffset, h), _
						   DevExpress.XtraPrinting.BorderSide.None, System.Drawing.Color.Transparent).SizeMode = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage

			GetTextBrick("", gr, New System.Drawing.Font("Tahoma", 10), _
						System.Drawing.Color.Black, System.Drawing.Color.Transparent, strtMaxWidth, ypos + h, approvetopOffset, 5)
		End If


		Dim nColNum As Integer = 0
		Dim nLineMaxHeight As Integer = 0

		' Entries go two per line. On the third entry the column resets to 1 and ypos moves to the
		' lowest bottom edge reached on the previous line; nLineMaxHeight holds an absolute y, not
		' a height.
		For Each row In strUtvList
			nColNum += 1

			If nColNum > 2 Then
				nColNum = 1
				ypos = nLineMaxHeight
				nLineMaxHeight = 0
			End If

			' Multi-sign puts column 1 at x=50 and column 2 flush right minus 50; otherwise the
			' block is flush right.
			Dim strtMaxWidth As Integer = If(PDes.RUP.Title.IsMultiSign, If(nColNum = 1, 50, nMaxTextWidth - approvetopOffset - 50), nMaxTextWidth - approvetopOffset)
			Dim endT As MyTextBrick = GetTextBrick("УТВЕРЖДАЮ", gr, New System.Drawing.Font("Tahoma", 10), _
										 System.Drawing.Color.Black, System.Drawing.Color.Transparent, strtMaxWidth, ypos, approvetopOffset)
			endT = GetTextBrick("", gr, New System.Drawing.Font("Tahoma", 10), _
										 System.Drawing.Color.Black, System.Drawing.Color.Transparent, strtMaxWidth, endT.Y + endT.Height, approvetopOffset, 5)

			endT = GetTextBrick(row.GetFullText(False), gr, New System.Drawing.Font("Tahoma", 10), _
										 System.Drawing.Color.Black, System.Drawing.Color.Transparent, strtMaxWidth, endT.Y + endT.Height, approvetopOffset)
			endT = GetTextBrick("", gr, New System.Drawing.Font("Tahoma", 10), _
										 System.Drawing.Color.Black, System.Drawing.Color.Transparent, strtMaxWidth, endT.Y + endT.Height, approvetopOffset, 10)

			If (endT.Y + endT.Height) > nLineMaxHeight Then nLineMaxHeight = (endT.Y + endT.Height)

			' Without multi-sign only the first entry is drawn.
			If Not PDes.RUP.Title.IsMultiSign Then Exit For
		Next

		If dtUtv IsNot Nothing Then dtUtv.Dispose()
	End Sub

	''' <summary>
	''' Draws the agreement block when PrintSigns is on. GetSigns (3 for edu, 4 otherwise) gives a
	''' list of officials per key, and that key is looked up as a filial code for the multi-sign
	''' heading. The layout mirrors PrintUtv: two columns per line, wrapping to the lowest bottom
	''' reached, or only the first group without multi-sign.
	''' </summary>
	Public Sub CreateReportFooterArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs, ByVal PDes As CGD_RUP)
		' Делаем блок подписей
		If PrintSigns(PDes) Then
			Dim nMaxTextWidth As Integer = pageWidth(sender, PDes)
			Dim SignsSize As Integer = approvePartWidth(sender, PDes, True)
			Dim SignsTextSize As Integer = approveEmptyWidth(sender, PDes)
			' Total block width is post cell + underline cell + name cell; in percent mode with
			' Plan_ViewTypeValue 100 this is 200*2 + 50 = 450.
			Dim ApprovetopOffset As Integer = SignsSize * 2 + SignsTextSize

			Dim strUtvList As Dictionary(Of Integer, List(Of dsSOLBEFEN.ДолжностныеЛицаRow))
			strUtvList = PDes.RUP.Title.GetSigns(If(bPrintEduPart, 3, 4))

			If strUtvList Is Nothing Then
				' Если ничего не получили - значит ни одного утверждения нет - значит ничего и не выводим
				Return
			End If

			Dim nColNum As Integer = 0
			Dim nLineMaxHeight As Integer = 0
			Dim ypos As Integer = 10
			Dim gr As BrickGraphics = e.Graph

			For nSgIndex As Integer = 1 To strUtvList.Count
				' Keys and Values are read at the same index, and a Dictionary enumerates both in
				' the same order, so each list stays paired with its own key.
				Dim row As List(Of dsSOLBEFEN.ДолжностныеЛицаRow) = strUtvList.Values(nSgIndex - 1)

				nColNum += 1

				If nColNum > 2 Then
					nColNum = 1
					ypos = nLineMaxHeight
					nLineMaxHeight = 0
				End If

				Dim strtMaxWidth As Integer = If(PDes.RUP.Title.IsMultiSign, If(nColNum = 1, 50, nMaxTextWidth - ApprovetopOffset - 50), _
											 nMaxTextWidth - ApprovetopOffset)
				Dim filialRow As dsSOLBEFEN.ФилиалыRow = PDes.RUP.PlanDS.Филиалы.FindByКод_филиала(strUtvList.Keys(nSgIndex - 1))
				' Multi-sign headings read "СОГЛАСОВАНИЕ" plus the filial's short name, with
				' nothing added if the code has no filial row; single-sign uses "СОГЛАСОВАНО".
				Dim endT As MyTextBrick = GetTextBrick(If(PDes.RUP.Title.IsMultiSign, "СОГЛАСОВАНИЕ " & If(filialRow IsNot Nothing, filialRow.Краткое_Название, ""), "СОГЛАСОВАНО"), gr, New System.Drawing.Font("Tahoma", 10), _
											 System.Drawing.Color.Black, System.Drawing.Color.Transparent, strtMaxWidth, ypos, ApprovetopOffset, , , , StringAlignment.Near)
				endT = GetTextBrick("", gr, New System.Drawing.Font("Tahoma", 10), _
											 System.Drawing.Color.Black, System.Drawing.Color.Transparent, strtMaxWidth, endT.Y + endT.Height, ApprovetopOffset, 10)

				For Each sg As dsSOLBEFEN.ДолжностныеЛицаRow In row
					Dim sDolg As String = sg.Должность
					Dim sFio As String = sg.ФИО
					Dim tFont As Font = New System.Drawing.Font("Tahoma", 10)

					' Post and name are measured at their cell width and the taller one is used, so all
					' three cells of a row share one height.
					Dim nFontHeightTmp As Integer = Math.Max(GetHeightRectangle(sDolg, gr, tFont, SignsSize), _
						 GetHeightRectangle(sFio, gr, tFont, SignsSize))
					tFont.Dispose()

					' Each official takes one row of three cells at the same Y: the post, an empty
					' cell with only a bottom border as the signature line, and then the name,
					' followed by a 10-unit gap across the whole block.
					endT = GetTextBrick(sDolg, gr, New System.Drawing.Font("Tahoma", 10), System.Drawing.Color.Black, System.Drawing.Color.Transparent, strtMaxWidth, endT.Y + endT.Height, SignsSize, nFontHeightTmp, , , StringAlignment.Near)
					endT = GetTextBrick("", gr, New System.Drawing.Font("Tahoma", 10), System.Drawing.Color.Black, System.Drawing.Color.Transparent, strtMaxWidth + SignsSize, endT.Y, SignsTextSize, nFontHeightTmp, , DevExpress.XtraPrinting.BorderSide.Bottom, StringAlignment.Far)
					endT = GetTextBrick(sFio, gr, New System.Drawing.Font("Tahoma", 10), System.Drawing.Color.Black, System.Drawing.Color.Transparent, strtMaxWidth + SignsSize + SignsTextSize, endT.Y, SignsSize, nFontHeightTmp, , , StringAlignment.Near)
					endT = GetTextBrick("", gr, New System.Drawing.Font("Tahoma", 10), System.Drawing.Color.Black, System.Drawing.Color.Transparent, strtMaxWidth, endT.Y + endT.Height, ApprovetopOffset, 10)
				Next sg

				' If a group has no officials, endT is still the heading's spacer, so the heading
				' alone sets the group's bottom.
				If (endT.Y + endT.Height) > nLineMaxHeight Then nLineMaxHeight = (endT.Y + endT.Height)

				If Not PDes.RUP.Title.IsMultiSign Then Exit For
			Next nSgIndex

		End If
	End Sub

	''' <summary>
	''' Draws text into a rectangle at (x, y) and returns it together with its geometry. A height of
	''' 0 means automatic: GetHeightRectangle measures the text at recwidth using delta. Text is
	''' aligned horizontally by alignment and anchored to the bottom (vertical StringAlignment.Far).
	''' </summary>
	Private Function GetTextBrick(text As String, gr As DevExpress.XtraPrinting.BrickGraphics, fnt As Font, forecolor As Color, backcolor As Color, _
								  x As Integer, y As Integer, ByRef recwidth As Integer, Optional recheigth As Integer = 0, Optional delta As Integer = 0, Optional ByVal border As DevExpress.XtraPrinting.BorderSide = 0, _
								  Optional alignment As StringAlignment = StringAlignment.Center) As MyTextBrick

		If recheigth = 0 Then
			recheigth = GetHeightRectangle(text, gr, fnt, recwidth, delta)
		End If


		Dim returnTB As DevExpress.XtraPrinting.TextBrick = gr.DrawString(text, _
									 Color.Black, New RectangleF(x, y, recwidth, recheigth), border)

		returnTB.Font = fnt
		returnTB.BackColor = backcolor
		returnTB.StringFormat = New DevExpress.XtraPrinting.BrickStringFormat(alignment, StringAlignment.Far)

		' Callers chain bricks through this result's Y and Height, so the height returned is the
		' one used for drawing.
		Return New MyTextBrick(returnTB, x, y, recwidth, recheigth)
	End Function

End Module
