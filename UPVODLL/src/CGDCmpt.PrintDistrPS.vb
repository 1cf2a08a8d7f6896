' Builds printable or exportable documents from three competence tree lists, and keeps
' spelling-error flags and cell appearance up to date on those trees. The three print methods
' share one sequence. Each gets a component link and fills its header and footer, clearing them
' when the settings say so. It then switches the tree away from auto width, makes sure the host
' form is visible, and creates the document. Output goes to XLS, PDF, preview or the printer
' according to CopyT, and the tree's screen options are put back at the end. OrphoCheck sets an
' IsOrphoError field on grid rows or tree nodes, which the custom-draw handler paints and the
' popup-menu handler reads and clears.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports System.Drawing
Imports DevExpress.XtraTab
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports SOLBEFEN
Imports DRANOLOR
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports FlexCell

Partial Public Class CGDCmpt
#Region "Variables"
#End Region

    ''' <summary>
    ''' CopyT selects the output: 1 writes a single-file XLS to fileSheetName, 2 writes a PDF there,
    ''' and any other value shows a preview when flagPreview is True or prints directly otherwise.
    ''' CopyT is also passed on to the header and footer filler.
    ''' </summary>
    Public Sub PrintDistr(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        Dim link1 As PrintableComponentLink
        link1 = Main.GetPrintableComponentLink()

        Dim headerForPrint As String = "РАСПРЕДЕЛЕНИЕ КОМПЕТЕНЦИЙ     " + myPlanMod.RUP.RUPInfoForPrint(False, True)
        Dim pageHeaderFooter1 As PageHeaderFooter = TryCast(link1.PageHeaderFooter, PageHeaderFooter)
        Main.FillPageHeaderFooter(pageHeaderFooter1, RUP, CopyT, headerForPrint, "", "")

        ' Скрытие колонтитулов по настройке
        If RUP.Settings.Print.HideHeaderFooter Then
            pageHeaderFooter1.Header.Content.Clear()
            pageHeaderFooter1.Footer.Content.Clear()
        End If


        ' flagVisible2 records whether the host form was visible on entry, so the form is hidden
        ' again after the document is built only when this method was the one that showed it.
        Dim flagVisible2 As Boolean
        flagVisible2 = True
        If (Not PDes.Form.Visible) Then
            flagVisible2 = False
            PDes.Form.Show()
        End If
        ' Auto width is turned off so the fixed widths below (280 for Name, 600 for Cmpt) hold in
        ' the printed layout; the screen width of Name is saved first so it can be put back at the
        ' end.
        oCmptDist.TreeListDisc.OptionsView.AutoWidth = False
        oCmptDist.TreeListDisc.Columns("Cmpt").OptionsColumn.FixedWidth = True
        Dim curWidth As Integer = oCmptDist.TreeListDisc.Columns("Name").Width

        oCmptDist.TreeListDisc.Columns("Name").Width = 280
        oCmptDist.TreeListDisc.Columns("Cmpt").Width = 600


        oCmptDist.TreeListDisc.OptionsPrint.PrintFilledTreeIndent = True

        link1.Component = oCmptDist.TreeListDisc
        link1.Landscape = True

        ' The page-width fit is set on the document that CreateDocument has just built;
        ' AutoFitToPagesWidth = 1 scales the whole tree width onto one landscape page.
        With link1
            .CreateDocument()
            .PrintingSystem.Document.AutoFitToPagesWidth = 1
        End With

        If (flagVisible2 = False) Then
            flagVisible2 = True
            PDes.Form.Hide()
        End If

        If CopyT = 1 Then
            Dim viewOptions As New XlsExportOptions
            viewOptions.ExportMode = XlsExportMode.SingleFile
            link1.ExportToXls(Main.CorPath(fileSheetName), viewOptions)
        ElseIf CopyT = 2 Then
            link1.ExportToPdf(Main.CorPath(fileSheetName))
        Else
            If flagPreview Then
                link1.ShowPreviewDialog()
            Else
                ' A freshly created PrinterSettings carries the default printer's name, so Print
                ' sends the job there without a dialog; a failure is shown in a message box and
                ' the method still goes on to restore the tree options.
                Try
                    Dim settings As New System.Drawing.Printing.PrinterSettings()
                    link1.Print(settings.PrinterName)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If

        ' Restores the screen layout: auto width back on, Cmpt no longer fixed, and Name back to
        ' its saved width. Cmpt is not reset to a saved value but widened by one from its print
        ' width of 600.
        oCmptDist.TreeListDisc.OptionsView.AutoWidth = True
        oCmptDist.TreeListDisc.Columns("Cmpt").OptionsColumn.FixedWidth = False
        oCmptDist.TreeListDisc.Columns("Name").Width = curWidth
        oCmptDist.TreeListDisc.Columns("Cmpt").Width += 1

    End Sub


    ''' <summary>
    ''' Same sequence as PrintDistr, applied to the professional-standards tree, with two
    ''' setting-driven steps that are undone after output. CmptPS_OnlyVisible limits printing to
    ''' visible nodes. CmptPS_HideEmpty calls SetVisibilityNode(True, Nothing) before the document
    ''' is built and SetVisibilityNode(False, Nothing) afterwards.
    ''' </summary>
    Public Sub PrintPS(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        Dim link1 As PrintableComponentLink
        link1 = Main.GetPrintableComponentLink()
        Dim headerForPrint As String = "СОПОСТАВЛЕНИЕ КОМПЕТЕНЦИЙ С СОДЕРЖАТЕЛЬНОЙ ЧАСТЬЮ ПРОФ.СТАНДАРТОВ    " + myPlanMod.RUP.RUPInfoForPrint(False, True)
        Dim pageHeaderFooter1 As PageHeaderFooter = TryCast(link1.PageHeaderFooter, PageHeaderFooter)
        Main.FillPageHeaderFooter(pageHeaderFooter1, RUP, CopyT, headerForPrint, "", "")

        ' Скрытие колонтитулов по настройке
        If RUP.Settings.Print.HideHeaderFooter Then
            pageHeaderFooter1.Header.Content.Clear()
            pageHeaderFooter1.Footer.Content.Clear()
        End If

        CmptPS.treePS.OptionsView.AutoWidth = False
        Dim flagVisible2 As Boolean
        flagVisible2 = True
        If (Not PDes.Form.Visible) Then
            flagVisible2 = False
            PDes.Form.Show()
        End If
        If myPlanMod.RUP.Settings.Print.CmptPS_OnlyVisible Then
            CmptPS.treePS.OptionsPrint.PrintAllNodes = False
        End If
        If myPlanMod.RUP.Settings.Print.CmptPS_HideEmpty Then
            ' BeginUpdate and EndUpdate wrap the visibility pass so the tree redraws once instead
            ' of after each node change.
            CmptPS.treePS.BeginUpdate()
            CmptPS.SetVisibilityNode(True, Nothing)
            CmptPS.treePS.EndUpdate()
        End If
        CmptPS.treePS.OptionsPrint.PrintFilledTreeIndent = True

        link1.Component = CmptPS.treePS
        link1.Landscape = True

        With link1
            .CreateDocument()
            ' This document is scaled to 95% rather than fitted to the page width.
            .PrintingSystem.Document.ScaleFactor = 0.95
        End With

        If (flagVisible2 = False) Then
            flagVisible2 = True
            PDes.Form.Hide()
        End If

        If CopyT = 1 Then
            Dim viewOptions As New XlsExportOptions
            viewOptions.ExportMode = XlsExportMode.SingleFile
            link1.ExportToXls(Main.CorPath(fileSheetName), viewOptions)
        ElseIf CopyT = 2 Then
            link1.ExportToPdf(Main.CorPath(fileSheetName))
        Else
            If flagPreview Then
                link1.ShowPreviewDialog()
            Else
                Try
                    Dim settings As New System.Drawing.Printing.PrinterSettings()
                    link1.Print(settings.PrinterName)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If

        ' The setting-driven changes are reverted only when the same settings are still on;
        ' PrintFilledTreeIndent is left True, as in the other print methods.
        CmptPS.treePS.OptionsView.AutoWidth = True
        If myPlanMod.RUP.Settings.Print.CmptPS_HideEmpty Then
            CmptPS.treePS.BeginUpdate()
            CmptPS.SetVisibilityNode(False, Nothing)
            CmptPS.treePS.EndUpdate()
        End If
        If myPlanMod.RUP.Settings.Print.CmptPS_OnlyVisible Then
            CmptPS.treePS.OptionsPrint.PrintAllNodes = True
        End If
    End Sub

    ''' <summary>
    ''' Prints the TlPSCmpt tree with the same sequence, but without column sizing or node filtering
    ''' and at a scale factor of 1 (100%); only AutoWidth is restored afterwards.
    ''' </summary>
    Public Sub PrintPSCmpt(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        Dim link1 As PrintableComponentLink

        link1 = Main.GetPrintableComponentLink()


        Dim headerForPrint As String = "СОПОСТАВЛЕНИЕ ПРОФ.СТАНДАРТОВ С КОМПЕТЕНЦИЯМИ   " + myPlanMod.RUP.RUPInfoForPrint(False, True)
        Dim pageHeaderFooter1 As PageHeaderFooter = TryCast(link1.PageHeaderFooter, PageHeaderFooter)
        Main.FillPageHeaderFooter(pageHeaderFooter1, RUP, CopyT, headerForPrint, "", "")

        ' Скрытие колонтитулов по настройке
        If RUP.Settings.Print.HideHeaderFooter Then
            pageHeaderFooter1.Header.Content.Clear()
            pageHeaderFooter1.Footer.Content.Clear()
        End If

        TlPSCmpt.OptionsView.AutoWidth = False
        Dim flagVisible2 As Boolean
        flagVisible2 = True
        If (Not PDes.Form.Visible) Then
            flagVisible2 = False
            PDes.Form.Show()
        End If

        TlPSCmpt.OptionsPrint.PrintFilledTreeIndent = True
        link1.Component = TlPSCmpt
        link1.Landscape = True
        With link1
            .CreateDocument()
            .PrintingSystem.Document.ScaleFactor = 1
        End With


        If (flagVisible2 = False) Then
            flagVisible2 = True
            PDes.Form.Hide()
        End If
        If CopyT = 1 Then
            Dim viewOptions As New XlsExportOptions
            viewOptions.ExportMode = XlsExportMode.SingleFile
            link1.ExportToXls(Main.CorPath(fileSheetName), viewOptions)
        ElseIf CopyT = 2 Then
            link1.ExportToPdf(Main.CorPath(fileSheetName))
        Else
            If flagPreview Then
                link1.ShowPreviewDialog()
            Else
                Try
                    Dim settings As New System.Drawing.Printing.PrinterSettings()
                    link1.Print(settings.PrinterName)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If

        TlPSCmpt.OptionsView.AutoWidth = True
    End Sub

    ''' <summary>
    ''' TypeWorkIndicator 0 selects the grid, where each row with a non-empty name is handled. Any
    ''' other value selects the tree, which is checked recursively from each root node inside one
    ''' BeginUpdate/EndUpdate pair. With AOC set, a row is flagged when HasOrphoError reports an
    ''' error in its name. Without AOC, each named row is focused with its name editor opened, and
    ''' its flag is cleared.
    ''' </summary>
    Public Sub OrphoCheck()
        'Проверяет корректность написания
        Dim i As Integer
        Dim sVal As String
        If RUP.TypeWorkIndicator = 0 Then
            With GridList
                For i = 0 To .DataRowCount - 1
                    If IsNameCmpt(.GetDataRow(i)) Then

                        If AOC Then
                            .GetDataRow(i)("IsOrphoError") = False
                            sVal = GetStrValueIsDBNull(.GetDataRow(i)("Наименование")).ToString
                            If HasOrphoError(sVal, False) Then
                                .GetDataRow(i)("IsOrphoError") = True
                            End If
                        Else
                            .FocusedRowHandle = i
                            .FocusedColumn = .Columns("Наименование")
                            GridList.ShowEditor()

                            .GetDataRow(i)("IsOrphoError") = False
                        End If
                    End If
                Next
                ' RefreshData makes the grid show the IsOrphoError values changed in the loop.
                .RefreshData()
            End With
        Else
            fTlCmpList.BeginUpdate()
            For Each current1 As TreeListNode In fTlCmpList.Nodes

                OrphoCheckNode(current1)

            Next
            fTlCmpList.EndUpdate()
        End If
    End Sub
    ''' <summary>
    ''' Clears the node's flag and sets it only when AOC is on and the name is non-empty and fails
    ''' HasOrphoError; all children are then checked before the table write below. For {Cmpt} and
    ''' {Indicator} nodes the flag is also copied to the ПланыКомпетенции row found by the node's
    ''' ID. The copied value reflects the node's own name only, not errors in its children. Example:
    ''' a correctly spelt competence with a misspelt indicator gets False on its own row and True on
    ''' the indicator's row.
    ''' </summary>
    Private Sub OrphoCheckNode(vNode As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim vHasOrphoError As Boolean
        vHasOrphoError = False
        vNode.SetValue("IsOrphoError", False)
        If AOC AndAlso GetStrValueIsDBNull(vNode("Наименование")) <> "" Then
            If HasOrphoError(GetStrValueIsDBNull(vNode("Наименование")).ToString, False) Then
                vNode.SetValue("IsOrphoError", True)
                vHasOrphoError = True
            End If
        End If

        For Each child As TreeListNode In vNode.Nodes
            OrphoCheckNode(child)
        Next
        If vNode.Tag = "{Cmpt}" OrElse vNode.Tag = "{Indicator}" Then
            'Дополнительно пишем в таблицу компетенций и индикаторов
            If RUP.PlanDS.ПланыКомпетенции.FindByКод(vNode("ID")) IsNot Nothing Then
                RUP.PlanDS.ПланыКомпетенции.FindByКод(vNode("ID"))("IsOrphoError") = vHasOrphoError
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False for every cell, so this overload never treats a cell as a named competence.
    ''' </summary>
    Public Function IsNameCmpt(ByVal cell As Cell) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' A row counts as a named competence when its Наименование value, read through
    ''' GetStrValueIsDBNull, is not an empty string.
    ''' </summary>
    Public Function IsNameCmpt(ByVal row As DataRow) As Boolean
        If GetStrValueIsDBNull(row("Наименование")) <> "" Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Zero is shown as an empty cell and any other value as its number; for example, 0 gives ""
    ''' and 7 gives "7".
    ''' </summary>
    Public Sub SetIntValueInCell(cell As Cell, iVal As Integer)
        cell.Text = If(Not iVal <> 0, "", iVal)
    End Sub

    '------   оболочка для СТЕ с Динамич. отображением поля ввода
    Private Sub fTlCmpList_PopupMenuShowing(sender As Object, e As DevExpress.XtraTreeList.PopupMenuShowingEventArgs) Handles fTlCmpList.PopupMenuShowing
        Dim tree As DevExpress.XtraTreeList.TreeList = TryCast(sender, DevExpress.XtraTreeList.TreeList)
        If tree.FocusedColumn.FieldName = "Наименование" AndAlso e.Menu IsNot Nothing Then
            ' В колонке под курсором - открытие контекст.меню создает редактор, но без контекст.меню - нет !
            tree.ShowEditor()
            Dim editor As DevExpress.XtraEditors.BaseEdit
            editor = tree.ActiveEditor
            ' If opening the editor produced no active editor, the handler returns before the
            ' selection keystrokes and before the menu is cleared, so the menu is left as it was.
            If editor Is Nothing Then
                Return
            End If
            Dim p As Point = e.Point
            Dim nX As Integer = p.X
            Dim nY As Integer = p.Y
            Dim lFirst As Boolean
            ' Compares the click X with the editor's midpoint to decide whether the caret is nearer the
            ' start or the end of the text. The SendKeys steps that follow then move, collapse,
            ' nudge and re-extend the selection, so that the word under the click ends up
            ' selected.
            lFirst = nX < editor.Bounds.X + editor.Bounds.Width \ 2 'ближе к началу слова или к концу
            ' Передвижение внутри редактора редактируемого поля на требуемую позицию
            SendKeys.SendWait(If(lFirst, "^+{Right}", "^+{Left}"))
            ' Сброс выделения в требуемую сторону
            SendKeys.SendWait(If(lFirst, "{Right}", "{Left}"))
            ' Корректировка позиции курсора для щелчка левой и правой части слова
            SendKeys.SendWait(If(lFirst, "{Left}", "{Right}"))
            ' Выделение слова, на котором сделан щелчок мыши
            SendKeys.SendWait(If(lFirst, "^+{Left}", "^+{Right}"))

            ' Добавление пунктов меню проверки орфографии
            PDes.DPlanModule.ClearMenuPlan(e.Menu)
            ' The hit info is taken at the same menu point. Spelling items are added only when the
            ' node there carries IsOrphoError and NotOrpho is off. After the menu is built the
            ' name is checked again, and a name that now passes has its flag cleared, so its cell
            ' stops being highlighted.
            Dim hi As TreeListHitInfo

            hi = tree.CalcHitInfo(e.Point)
            If hi?.Node?.Item("IsOrphoError") And Not NotOrpho Then
                Dim CmptStr As String
                CmptStr = GetStrValueIsDBNull(hi.Node.Item("Наименование"))
                PDes.DPlanModule.CreateMenu(e.Menu, CmptStr)
                If Not HasOrphoError(CmptStr, False) Then
                    hi.Node.Item("IsOrphoError") = False
                End If
            End If
        End If
    End Sub

    Private Sub fTreeListDisc_NodeCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles fTreeListDisc.NodeCellStyle
        Dim cPaleBlue As System.Drawing.Color
        Dim cPaleBlue2 As System.Drawing.Color
        Dim cPale1 As System.Drawing.Color
        Dim cPale12 As System.Drawing.Color
        Dim cCol3 As System.Drawing.Color
        Dim cCol4 As System.Drawing.Color
        Dim cCol5 As System.Drawing.Color

        Select Case DRANOLOR.[Global].UpVOColorStyle
            Case 1  ' Style 1 - Blue -----------------------------------------------
                cPaleBlue = System.Drawing.Color.FromArgb(255, 221, 236, 254)
                cPaleBlue2 = System.Drawing.Color.FromArgb(255, 132, 171, 228)
                cPale1 = System.Drawing.Color.FromArgb(255, 247, 251, 255)
                cPale12 = System.Drawing.Color.FromArgb(255, 154, 190, 243)
                cCol3 = System.Drawing.Color.FromArgb(255, 193, 216, 247)
                cCol4 = System.Drawing.Color.FromArgb(255, 106, 153, 228)
                cCol5 = System.Drawing.Color.FromArgb(255, 231, 242, 254)
            Case 2  ' Style 2 - Green -----------------------------------------------
                cPaleBlue = System.Drawing.Color.FromArgb(255, 244, 247, 222)
                cPaleBlue2 = System.Drawing.Color.FromArgb(255, 184, 199, 146)
                cPale1 = System.Drawing.Color.FromArgb(255, 254, 255, 244)
                cPale12 = System.Drawing.Color.FromArgb(255, 197, 207, 170)
                cCol3 = System.Drawing.Color.FromArgb(255, 223, 230, 195)
                cCol4 = System.Drawing.Color.FromArgb(255, 213, 222, 183)
                cCol5 = System.Drawing.Color.FromArgb(255, 244, 247, 222)
                ' Последний случай - цвета с сайта http://colorscheme.ru
        End Select

        ' Block and Part rows get a vertical two-color gradient, Module and VB rows a solid color
        ' with bold 8-point text, AltO and Control rows white, and every other tag the cCol5
        ' color.
        Select Case e.Node.Tag
            Case "{Block}"
                e.Appearance.BackColor = cPaleBlue
                e.Appearance.BackColor2 = cPaleBlue2
                e.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
                e.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
            Case "{Part}"
                e.Appearance.BackColor = cPale1
                e.Appearance.BackColor2 = cPale12
                e.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
                e.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
            Case "{Module}"
                e.Appearance.BackColor = cCol3
                e.Appearance.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
            Case "{VB}"
                e.Appearance.BackColor = cCol4
                e.Appearance.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
            Case "{AltO}"
                e.Appearance.BackColor = Color.White
                e.Appearance.Font = New System.Drawing.Font("Tahoma", 8.0!)
            Case "{Control}"
                e.Appearance.BackColor = Color.White
                e.Appearance.Font = New System.Drawing.Font("Tahoma", 8.0!)
            Case Else
                e.Appearance.BackColor = cCol5
                e.Appearance.Font = New System.Drawing.Font("Tahoma", 8.0!)
        End Select

        ' These column rules run after the tag choice, so they override it. The Index column gets
        ' a smaller Times New Roman font except on Block and Part rows. The Tasks column gets
        ' cPaleGreen except on Block, Part and VB rows.
        If (e.Column.FieldName = "Index") AndAlso
           e.Node.Tag <> "{Block}" AndAlso
           e.Node.Tag <> "{Part}" Then
            e.Appearance.Font = New System.Drawing.Font("Times New Roman", 7.0!)
        End If

        If (e.Column.FieldName = "Tasks") AndAlso
           e.Node.Tag <> "{Block}" AndAlso
           e.Node.Tag <> "{Part}" AndAlso
           e.Node.Tag <> "{VB}" Then
            e.Appearance.BackColor = cPaleGreen
        End If
    End Sub

    Private Sub fTlCmpList_NodeCellStyle(sender As Object, e As GetCustomNodeCellStyleEventArgs) Handles fTlCmpList.NodeCellStyle
        Select Case e.Node.Tag
            Case "{VD}"
                e.Appearance.BackColor = cColorGroupRow
                e.Appearance.BackColor2 = cColorGroupRow2
                e.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
                e.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
            Case "{Cmpt}"
                e.Appearance.BackColor = cPaleGreen
                ' On competence rows ПромежуточныйИндикатор and КритерииОценивания are always
                ' grey. Примечание is grey unless the row's Тип is ФормаКонтроля or its trimmed
                ' code begins with "ПК", since InStr returns 1 only for a match at the first
                ' character. Example: code "ПК-3" keeps Примечание green, while "УК-1" turns it
                ' grey.
                If e.Column.FieldName = "ПромежуточныйИндикатор" OrElse
                                e.Column.FieldName = "КритерииОценивания" OrElse
                                (e.Column.FieldName = "Примечание" AndAlso
                                 Not (GetValueIsDBNull(e.Node.Item("Тип")) = CmptType.ФормаКонтроля OrElse
                                      InStr(Trim(e.Node.Item("ШифрКомпетенции")), "ПК") = 1)) Then
                    e.Appearance.BackColor = System.Drawing.Color.Gainsboro
                End If
            Case "{Indicator}"
                e.Appearance.BackColor = cPaleGreen

                ' Indicator rows apply the same Примечание rule using the parent competence's Тип
                ' and code, and grey the ШифрКомпетенции column unless RUP.IndicatorMode is 5.
                If (e.Column.FieldName = "ШифрКомпетенции" And Not RUP.IndicatorMode = 5) _
                    Or (e.Column.FieldName = "Примечание" And
                            Not (GetValueIsDBNull(e.Node.ParentNode.Item("Тип")) = CmptType.ФормаКонтроля OrElse
                                 InStr(Trim(e.Node.ParentNode.Item("ШифрКомпетенции")), "ПК") = 1)) _
                    Then
                    e.Appearance.BackColor = System.Drawing.Color.Gainsboro
                End If
            Case "{Object}"
                e.Appearance.BackColor = Color.White

                ' Object rows keep the current font family but drop to size 8.
                e.Appearance.Font = New System.Drawing.Font(e.Appearance.Font.FontFamily, 8)
        End Select
    End Sub

    Private Sub fTlCmpList_CustomDrawNodeCell(sender As Object, e As CustomDrawNodeCellEventArgs) Handles fTlCmpList.CustomDrawNodeCell
        'Выделяет наименования с орфографическими ошибками
        If e.Node.Tag = "{Cmpt}" OrElse e.Node.Tag = "{Indicator}" Then
            If (e.Column.FieldName = "Наименование") And GetValueIsDBNull(e.Node("IsOrphoError")) Then
                ' Only the Наименование cell of a Cmpt or Indicator node with IsOrphoError set is
                ' painted. The rectangle is shrunk by one pixel on each side, so a 100×20 cell is
                ' filled as 98×18 at offset 1,1. The text is drawn over the fill, and Handled
                ' stops the default drawing from painting over the highlight.
                Dim rect As Rectangle = e.Bounds
                rect.Inflate(-1, -1)
                e.Graphics.FillRectangle(Brushes.LightSalmon, rect)
                e.Appearance.DrawString(e.Cache, e.CellText, e.Bounds)
                e.Handled = True
            End If
        End If
    End Sub

End Class
