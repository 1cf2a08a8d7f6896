' Main-form behaviour: closing with an optional save prompt, a history dialog shown once per
' program version, clipboard actions for context menus, diagram options, status-bar text, and
' VZWizard, which brings the plan's VZ items in line with the reference tables and the change log.
' Most methods work on the shared myRUP and DesRUP objects rather than on their own state.
' VZWizard applies queued deletions from myRUP.DTableChange first. It then copies changed
' reference fields into the item and column collections. Only when something actually changed does
' it unbind the grids, rebuild the columns and redraw the form modules.
Imports System.IO
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSplashScreen
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Xml

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

#Region "Объявление переменных"
#End Region

#Region "Форма"
    Private Sub frnMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim msgResult As MsgBoxResult
        Dim LEnabled As List(Of Form)

        ' With CloseWithoutQuest set, DesRUP is disposed and both references cleared. There is no
        ' save prompt, and other open forms are not closed.
        If CloseWithoutQuest Then
            If DesRUP IsNot Nothing Then DesRUP.Dispose()
            DesRUP = Nothing
            myRUP = Nothing
            Exit Sub
        End If

        ' The prompt appears only while InActive is True and myRUP.IsLegal is above zero. Yes
        ' saves through InitSave, No discards, and Cancel sets e.Cancel so the form stays open and
        ' the child forms are left alone.
        If InActive AndAlso myRUP.IsLegal > 0 Then
            msgResult = MsgBox("Сохранить текущие данные?", MsgBoxStyle.YesNoCancel, "Предупреждение")
            Select Case msgResult
                Case MsgBoxResult.Yes
                    InitSave()
                    InActive = False
                Case MsgBoxResult.No
                    InActive = False
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
        End If
        'рекурсивно закрываем все дочерние окна, иначе главная форма не закроется
        LEnabled = New List(Of Form)
        ' Forms are gathered into LEnabled first and closed in a second loop. Closing a form
        ' removes it from Application.OpenForms, and changing that collection while For Each walks
        ' it raises an exception. Every open form except frnMain ends up in the list.
        For Each Form As Object In System.Windows.Forms.Application.OpenForms
            If Not TypeOf (Form) Is frnMain Then
                If TypeOf (Form) Is PopupLookUpEditForm Then
                    Dim item As Form = TryCast(Form, PopupLookUpEditForm)
                    LEnabled.Add(item)
                End If
                LEnabled.Add(Form)
            End If
        Next
        For Each item As Form In LEnabled
            item.Close()
        Next

    End Sub
#End Region

#Region "Главное меню"

#Region "Menu->Файл"
    Private Sub bbiMainExit_ItemClick( _
       ByVal sender As Object, _
       ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
       Handles bbiMainExit.ItemClick, bbMainExit.ItemClick
        ' Close raises frnMain_FormClosing, so the save prompt there still applies and can cancel
        ' the exit.
        Me.Close()

    End Sub
#End Region

#End Region

#Region "Проверка версии ПО"
    ''' <summary>
    ''' Shows frmHistory with its "new" label when the stored version number is below
    ''' MyApplicationVersionNum or no version file exists. In both cases the current number is
    ''' written before the dialog opens. Example: stored ver 5, current 6 gives 5 &lt; 6, so the
    ''' dialog shows and the file is rewritten with 6. On the next start 6 &lt; 6 is False and
    ''' nothing is shown.
    ''' </summary>
    Private Sub WhatsNew()
        'Счетчик выходов новых версий ПО
        Dim progFolder As String
        Dim vfile As String
        Dim xmlVer As New XmlDocument
        Dim Dialog As New frmHistory(myRUP)

        progFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        vfile = progFolder & "\TelleZo\up_ver.xml"

        If File.Exists(vfile) Then
            'проверяем номер последний версии
            xmlVer.Load(vfile)
            ' CInt needs the "ver" attribute of the root "document" element to be integer text,
            ' and this conversion sits outside the Try blocks below.
            If CInt(GetStrAttrib(xmlVer.SelectSingleNode("document"), "ver")) < MyApplicationVersionNum Then
                ' Any exception from writing the file or showing the dialog is caught and ignored.
                Try
                    Dialog.lblNew.Visible = True
                    SaveVerFile(xmlVer, vfile)
                    Dialog.ShowDialog()
                Catch ex As Exception
                End Try
            End If
        Else
            Try
                Dialog.lblNew.Visible = True
                SaveVerFile(xmlVer, vfile)
                Dialog.ShowDialog()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The document passed in is replaced with a new one. The file is therefore rewritten from
    ''' scratch with a single root "document" element whose "ver" attribute is the current version,
    ''' whatever was loaded before.
    ''' </summary>
    Private Sub SaveVerFile(ByVal docXml As XmlDocument, ByVal vfile As String)
        Dim nodeRoot As XmlNode

        docXml = New XmlDocument
        nodeRoot = AddNode(docXml, docXml, "document")
        CreateAttribute(docXml, nodeRoot, "ver", MyApplicationVersionNum)

        docXml.Save(vfile)
    End Sub
#End Region

#Region "Генерация информации об использовании ПО"
    ''' <summary>
    ''' Only an OK result sets the two myRUP update flags. Closing the dialog any other way leaves
    ''' them as they were.
    ''' </summary>
    Private Sub tsbPlanIGA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Dialog As New DialogIGA(myRUP)
        If Dialog.ShowDialog = DialogResult.OK Then
            myRUP.needToUpdateCmpt_ListCmpt = True
            myRUP.needToUpdateCmpt_DistrCmpt = True
        End If
    End Sub
#End Region

#Region "Обработка обновления приложения"
    Private Sub bsiUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bsiUpd.ItemClick
        Try
            ' Tag holds what Process.Start launches. The form closes only after the start
            ' succeeds, and that close still passes through the save prompt in
            ' frnMain_FormClosing. On failure the message shows ex.Message and the form stays
            ' open.
            Process.Start(bsiUpd.Tag)
            Me.Close()
        Catch ex As Exception
            MsgBox("Не удалось запустить обновление: " & ex.Message, MsgBoxStyle.Exclamation, "Предупреждение")
        End Try

    End Sub

#End Region

#Region "Обработка Options"
    Private Sub cmbViewDiagramm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbViewDiagramm.SelectedIndexChanged
        ' The combo's position is stored as the setting value, so the setting depends on the item
        ' order. FillData then redraws the diagram with it.
        myRUP.Settings.ViewDiagramm = cmbViewDiagramm.SelectedIndex
        DesRUP.DDiagramm.FillData()
    End Sub

    ''' <summary>
    ''' Applied when the check dropdown closes, not on each tick. Items 0, 1 and 2 map by position
    ''' to the three diagram flags, so reordering the items changes which flag each box controls.
    ''' </summary>
    Private Sub chbOptionViewDiagramm_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles chbOptionViewDiagramm.Closed
        With DesRUP.DDiagramm
            .SetShowCmpt = chbOptionViewDiagramm.Properties.Items(0).CheckState
            .SetShowKaf = chbOptionViewDiagramm.Properties.Items(1).CheckState
            .SetShowKontact = chbOptionViewDiagramm.Properties.Items(2).CheckState
        End With
    End Sub
#End Region

#Region "Работа с Grid"
    ''' <summary>
    ''' Walks from the menu's SourceControl up through four parents looking for a GridControl, and
    ''' returns that grid's FocusedView. If the chain ends early, reading Parent on Nothing throws,
    ''' the empty Catch swallows it, and the result is Nothing. The same happens when o or its
    ''' SourceControl is Nothing.
    ''' </summary>
    Private Function GetGrid(ByVal o As ContextMenuStrip) As GridView
        Try
            If TypeOf (o.SourceControl) Is GridControl Then Return TryCast(o.SourceControl, GridControl).FocusedView
            If TypeOf (o.SourceControl.Parent) Is GridControl Then Return TryCast(o.SourceControl.Parent, GridControl).FocusedView
            If TypeOf (o.SourceControl.Parent.Parent) Is GridControl Then Return TryCast(o.SourceControl.Parent.Parent, GridControl).FocusedView
            If TypeOf (o.SourceControl.Parent.Parent.Parent) Is GridControl Then Return TryCast(o.SourceControl.Parent.Parent.Parent, GridControl).FocusedView
            If TypeOf (o.SourceControl.Parent.Parent.Parent.Parent) Is GridControl Then Return TryCast(o.SourceControl.Parent.Parent.Parent.Parent, GridControl).FocusedView
        Catch
        End Try
        Return Nothing
    End Function

#End Region

#Region "Контекстное меню"
    ''' <summary>
    ''' Same parent walk as GetGrid, but looking for a TextBox, and returning Nothing when none of
    ''' the five levels is one or the chain runs out. Callers pass the late-bound sender.Owner,
    ''' which must convert to a ContextMenuStrip.
    ''' </summary>
    Private Function GetTextBox(ByVal o As ContextMenuStrip) As TextBox
        Try
            If TypeOf (o.SourceControl) Is TextBox Then Return CType(o.SourceControl, TextBox)
            If TypeOf (o.SourceControl.Parent) Is TextBox Then Return CType(o.SourceControl.Parent, TextBox)
            If TypeOf (o.SourceControl.Parent.Parent) Is TextBox Then Return CType(o.SourceControl.Parent.Parent, TextBox)
            If TypeOf (o.SourceControl.Parent.Parent.Parent) Is TextBox Then Return CType(o.SourceControl.Parent.Parent.Parent, TextBox)
            If TypeOf (o.SourceControl.Parent.Parent.Parent.Parent) Is TextBox Then Return CType(o.SourceControl.Parent.Parent.Parent.Parent, TextBox)
        Catch
        End Try
        Return Nothing
    End Function

    Private Sub cmiPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TB As TextBox = GetTextBox(sender.Owner)
        ' With no TextBox found, the action falls back to sending the matching keystroke to
        ' whichever control has focus, so other editors still receive it. SendWait blocks until
        ' the keys are processed.
        If TB Is Nothing Then
            SendKeys.SendWait("^V")
            Exit Sub
        End If
        TB.Paste()
    End Sub

    Private Sub cmiCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TB As TextBox = GetTextBox(sender.Owner)
        ' Same fallback as cmiPaste_Click, sending Ctrl+C.
        If TB Is Nothing Then
            SendKeys.SendWait("^C")
            Exit Sub
        End If
        TB.Copy()
    End Sub

    Private Sub cmiCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TB As TextBox = GetTextBox(sender.Owner)
        ' Same fallback as cmiPaste_Click, sending Ctrl+X.
        If TB Is Nothing Then
            SendKeys.SendWait("^X")
            Exit Sub
        End If
        TB.Cut()
    End Sub

    Private Sub cmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TB As TextBox = GetTextBox(sender.Owner)
        If TB Is Nothing Then
            SendKeys.SendWait("{Del}")
            Exit Sub
        End If
        ' Rebuilds Text without the selection using 1-based Mid. For "abcdef" with SelectionStart
        ' 2 and SelectionLength 2, Mid(…,1,2) gives "ab" and Mid(…,5) gives "ef", so the result is
        ' "abef". With nothing selected the text is left as it is.
        If TB.SelectedText <> "" Then
            TB.Text = Mid(TB.Text, 1, TB.SelectionStart) & Mid(TB.Text, TB.SelectionStart + TB.SelectionLength + 1)
        End If
    End Sub

    Private Sub cmiSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TB As TextBox = GetTextBox(sender.Owner)
        ' Without a TextBox, select-all is emulated by sending Ctrl+Home and then Ctrl+Shift+End
        ' to the focused control.
        If TB Is Nothing Then
            SendKeys.SendWait("^{Home}")
            SendKeys.SendWait("^+{End}")
            Exit Sub
        End If
        TB.SelectAll()
    End Sub
#End Region

#Region "Обработка Verify"
    Private Sub tsbtPlanInspect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Answering No returns before any inspection object is created. Yes runs
        ' IncomingInspection on the current myRUP and DesRUP.
        If MsgBox("Выполнить входной контроль?", MsgBoxStyle.YesNo, "Студия Альфа") = MsgBoxResult.No Then Exit Sub
        Dim Inspection As New cInspection(myRUP, DesRUP)
        Inspection.IncomingInspection()
    End Sub

    ''' <summary>
    ''' Offline mode shows the gray icon and starts the text empty. Online mode shows the server,
    ''' database and user in the first bracket. Both then append the version number, its date and
    ''' UserNum, so an offline bar reads only "[ version от date | ID: n ]".
    ''' </summary>
    Private Sub SetStatusInfo()
        If OfflineDB Then
            tsInfo.Image = My.Resources.grayR
            tsInfo.Text = ""
        Else
            tsInfo.Image = My.Resources.green_r
            tsInfo.Text = "[ " & servName & ": " & dbName & " | User: " & userName & " ] "
        End If

        tsInfo.Text += "[ " & MyApplicationVersionNumString & " от " & MyApplicationVersionDate & " | "
        tsInfo.Text += "ID: " & UserNum & " ]"
    End Sub

    ''' <summary>
    ''' Runs in three cases. With no plan loaded it starts a selection. When
    ''' myRUP.Plan.SetCollectionVZ is True it fully synchronises the VZ items. Otherwise it only
    ''' applies queued removals. In every case the zoom is held at defSelIndexZoom while the work
    ''' runs and put back at the end, and the wait cursor and status text are reset at the end.
    ''' </summary>
    Private Sub VZWizard()
        Dim OldSelectedIndexZoom As Integer
        Dim DTaskIsChange As DataTable
        Dim IsChange As Boolean
        Dim DWTasks() As DataRow
        Dim RRUPChange As DataRow
        Dim RVZ As dsSOLBEFEN.ВыбранныеВидыРаботRow
        Dim RTaskPlan As DataRow
        Dim r() As dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim ri As Integer
        Dim item As cVidZan
        Dim AttValueName As Boolean
        Dim RVidZan As dsSOLBEFEN.СправочникВидыРаботRow
        Dim rip As Integer
        Dim item2 As CControlType
        Dim OldCursor As Cursor
        Dim RWork As DataRow
        Dim RKontr As dsSOLBEFEN.СправочникВидыРаботRow

        OldSelectedIndexZoom = DesRUP.Form.UcPlan1.ToolStripComboBoxZoomPercent.SelectedIndex
        DesRUP.Form.UcPlan1.ToolStripComboBoxZoomPercent.SelectedIndex = defSelIndexZoom
        OldCursor = Cursor
        Cursor = Cursors.WaitCursor
        tsStatus.Text = "Работа со списком видов занятий..."
        ' Update repaints the form now, so the status text is visible before the long work below
        ' occupies the UI thread.
        Update()

        'Если новый план не выбран, то выбираем его
        If myRUP Is Nothing Then
            ' No plan is loaded, so selection starts through SelectingVZ and none of the
            ' synchronisation below runs.
            Call SelectingVZ(Nothing)
        ElseIf myRUP.Plan.SetCollectionVZ Then

            'ищем измененные строки в таблицах
            DTaskIsChange = myRUP.DTableChange
            ' IsChange gathers whether any step below altered the VZ set or its attributes. At the
            ' end it decides between a full rebuild and a plain column refresh.
            IsChange = False

            'проверяем удаление
            DWTasks = DTaskIsChange.Select("Status=" & 3 & _
                                           " and TableName='" & myRUP.PlanDS.ВыбранныеВидыРабот.TableName & _
                                           "'", "Date ASC")

            'поищем на удаление
            For ri = 0 To DWTasks.Length - 1
                ' Log rows with Status 3 for the ВыбранныеВидыРабот table are handled oldest
                ' first. For each one, the TableVZ row keyed by the type code, every
                ' ПланыНовыеЧасы row with that code, and the selected row itself are deleted. The
                ' log row is removed through DeleteRow even when the selected row is already gone.
                RRUPChange = DWTasks(ri)
                RVZ = myRUP.PlanDS.ВыбранныеВидыРабот.FindByКод(RRUPChange("IDRow"))
                If RVZ IsNot Nothing Then
                    RTaskPlan = myRUP.Plan.TableVZ.Rows.Find(RVZ.КодВидаРабот)

                    If RTaskPlan IsNot Nothing Then
                        RTaskPlan.Delete()
                        IsChange = True
                    End If

                    'удаляем все часы
                    r = myRUP.PlanDS.ПланыНовыеЧасы.Select("КодВидаРаботы=" & RVZ.КодВидаРабот)
                    For rip = 0 To r.Length - 1
                        r(rip).Delete()
                    Next

                    RVZ.Delete()
                End If
                Call myRUP.DeleteRow(DTaskIsChange, CInt(RRUPChange("ID")))

            Next

            'подготавливаем основные переменные
            For Each item In myRUP.Plan.CollVZ
                ' AttValueName records, per item, a change to one of the five flag fields. Changes
                ' to Abbr, Name or TypeID set only IsChange.
                AttValueName = False

                'проверяем существование вида занятий
                If Not item.ID = 107 Then
                    ' Any item other than ID 107 that has no TableVZ row forces a rebuild. For 107
                    ' a missing row is not counted.
                    If myRUP.Plan.TableVZ.Rows.Find(item.ID) Is Nothing Then
                        IsChange = True
                    End If
                End If


                ' Only items already present in TableVZ are compared with their
                ' СправочникВидыРабот row. Each differing field is copied into the item, and the
                ' flag fields also go into the item's column in ModulPlan.ColumnsVZColl.
                If myRUP.Plan.TableVZ.Rows.Find(item.ID) IsNot Nothing Then

                    RVidZan = myRUP.PlanDS.СправочникВидыРабот.FindByКод(item.ID)
                    If RVidZan IsNot Nothing Then

                        If RVidZan.Аудиторный <> item.InAudN Then
                            item.InAudN = RVidZan.Аудиторный
                            Call myRUP.ModulPlan.ColumnsVZColl(item.ID).SetInAuditory(item.InAudN)
                            IsChange = True
                            AttValueName = True
                        End If

                        If RVidZan.Контактный <> item.IsAud Then
                            item.IsAud = RVidZan.Контактный
                            Call myRUP.ModulPlan.ColumnsVZColl(item.ID).SetInContact(item.IsAud)
                            IsChange = True
                            AttValueName = True
                        End If

                        If RVidZan.HasInter <> item.HasInter Then
                            item.HasInter = RVidZan.HasInter
                            Call myRUP.ModulPlan.ColumnsVZColl(item.ID).SetInter(item.HasInter)
                            IsChange = True
                            AttValueName = True
                        End If

                        If RVidZan.HasDistr <> item.HasDistH Then
                            item.HasDistH = RVidZan.HasDistr
                            myRUP.ModulPlan.ColumnsVZColl(item.ID).HasDistH = item.HasDistH
                            IsChange = True
                            AttValueName = True
                        End If

                        If RVidZan.HasPrPreparing <> item.HasPrPreparing Then
                            item.HasPrPreparing = RVidZan.HasPrPreparing
                            myRUP.ModulPlan.ColumnsVZColl(item.ID).HasPrPreparing = item.HasPrPreparing
                            IsChange = True
                            AttValueName = True
                        End If

                        If RVidZan.Аббревиатура <> item.Abbr Then
                            item.Abbr = RVidZan.Аббревиатура
                            myRUP.ModulPlan.ColumnsVZColl(item.ID).Abbr = item.Abbr
                            IsChange = True
                        End If

                        If RVidZan.Название <> item.Name Then
                            item.Name = RVidZan.Название
                            IsChange = True
                        End If

                        If RVidZan.КодТипРабот <> item.TypeID Then
                            ' TypeID is taken over only when the change moves into or out of
                            ' КонтрольWithОтчет or КонтрольWithZachet. Example: item type A and
                            ' reference type B, neither of them a control type, leaves TypeID as A
                            ' and does not set IsChange. Item КонтрольWithZachet and reference A
                            ' replaces it with A.
                            If (RVidZan.КодТипРабот <> TypesWorkShortID.КонтрольWithОтчет AndAlso _
                                 item.TypeID = TypesWorkShortID.КонтрольWithОтчет) OrElse _
                                (RVidZan.КодТипРабот = TypesWorkShortID.КонтрольWithОтчет AndAlso _
                                 item.TypeID <> TypesWorkShortID.КонтрольWithОтчет) OrElse _
                                (RVidZan.КодТипРабот <> TypesWorkShortID.КонтрольWithZachet AndAlso _
                                 item.TypeID = TypesWorkShortID.КонтрольWithZachet) OrElse _
                                (RVidZan.КодТипРабот = TypesWorkShortID.КонтрольWithZachet AndAlso _
                                 item.TypeID <> TypesWorkShortID.КонтрольWithZachet) Then

                                item.TypeID = RVidZan.КодТипРабот
                                IsChange = True
                            End If
                        End If 'RVidZan.КодТипРабот
                        ' Because AttValueName is set only together with IsChange, this mark is
                        ' reset in the rebuild branch below for every row that is not deleted.
                        If AttValueName Then myRUP.Plan.TableVZ.Rows.Find(item.ID)("IsChange") = True
                    End If
                End If
            Next

            'проверяем на удаление
            For Each RWork In myRUP.Plan.TableVZ.Select
                ' Select() returns an array copy, so rows can be deleted while looping. Any
                ' TableVZ row whose IdVZ has no item in the plan's collection is removed.
                If myRUP.Plan.GetVZ(RWork("IdVZ")) Is Nothing Then
                    'удаляем строчку
                    RWork.Delete()

                    IsChange = True
                End If
            Next

            'проверяем контрольные мероприятия
            For Each item2 In myRUP.Plan.ControlsColl
                ' Control events take only the name and abbreviation from the reference row. A
                ' non-empty Caption that differs from DefVZCaption for the code sets IsChange
                ' without copying anything.
                RKontr = myRUP.PlanDS.СправочникВидыРабот.FindByКод(item2.Code)
                If RKontr IsNot Nothing Then
                    If RKontr.Название <> item2.Name Then
                        item2.Name = RKontr.Название
                        item2.InfName = RKontr.Название
                        IsChange = True
                    End If
                    If RKontr.Аббревиатура <> item2.Abbr Then
                        item2.Abbr = RKontr.Аббревиатура
                        IsChange = True
                    End If
                    ' The raw column is tested first because the typed Caption property throws on
                    ' DBNull. AndAlso keeps that property from being read in that case.
                    If GetStrValueIsDBNull(RKontr("Caption")) <> "" AndAlso RKontr.Caption <> DefVZCaption(item2.Code) Then
                        IsChange = True
                    End If
                End If
            Next

            If IsChange Then
                ' The four grids are unbound before AddColumnVZ and UpdateColumnCtrl change the
                ' table columns. The Rebuild calls afterwards refresh the modules from the new
                ' data.
                DesRUP.DPlanModule.MainGrid.GridControl.DataSource = Nothing
                DesRUP.DPlanModule.MainGridHeader.GridControl.DataSource = Nothing
                DesRUP.DPlanModule.MainGridFooter.GridControl.DataSource = Nothing
                DesRUP.DPrPreparing.Grid.GridControl.DataSource = Nothing
                'необходимо все обновить
                myRUP.AddColumnVZ()
                'обновляем все значения таблицы
                For Each RWork In myRUP.Plan.TableVZ.Rows
                    ' Deleted rows are skipped because reading or writing a field of a deleted
                    ' DataRow throws.
                    If RWork.RowState <> DataRowState.Deleted Then RWork("IsChange") = False
                Next
                myRUP.UpdateColumnCtrl()
                For Each RWork In myRUP.Plan.TableCtrl.Rows
                    RWork("IsChange") = False
                Next
                'обновляем все на форме по данным
                DesRUP.DPlanModule.Rebuild()
                DesRUP.DPrPreparing.Rebuild()
                DesRUP.DCourse.Rebuild()
            Else
                ' Nothing changed, so the columns are still refreshed, but the grids stay bound
                ' and no module is rebuilt.
                myRUP.AddColumnVZ()
                myRUP.UpdateColumnCtrl()
            End If

            ' AcceptChanges commits the deletions made above, dropping those rows from TableVZ,
            ' and leaves the remaining rows Unchanged.
            myRUP.Plan.TableVZ.AcceptChanges()

            ' Week headers are refreshed only when the new-plan tab is the one showing.
            If TabMain.TabPages(TabMain.SelectedIndex).Name = tpNewPlan.Name Then
                DesRUP.DPlanModule.SetWeeksInHeader()
            End If
        Else
            Dim rs() As DataRow
            DTaskIsChange = myRUP.DTableChange

            'Поищем на удаление
            rs = DTaskIsChange.Select("Status=" & 1 & _
                                      " and TableName='" & myRUP.PlanDS.ВыбранныеВидыРабот.TableName & _
                                      "'", "Date ASC")

            ' Log rows with Status 1 for ВыбранныеВидыРабот are processed oldest first. For each
            ' one, the reference row's IsSelect is cleared, its hours and the selected row are
            ' deleted, and the log row is removed.
            For i As Integer = 0 To rs.Length - 1
                Dim rc As DataRow
                rc = rs(i)
                RVZ = myRUP.PlanDS.ВыбранныеВидыРабот.FindByКод(rc("IDRow"))
                If RVZ IsNot Nothing Then
                    myRUP.PlanDS.СправочникВидыРабот.FindByКод(RVZ.КодВидаРабот)("IsSelect") = False

                    'удаляем все часы
                    Dim myRows() As dsSOLBEFEN.ПланыНовыеЧасыRow
                    myRows = myRUP.PlanDS.ПланыНовыеЧасы.Select("КодВидаРаботы=" & RVZ.КодВидаРабот)
                    For j As Integer = 0 To myRows.Length - 1
                        myRows(j).Delete()
                    Next

                    RVZ.Delete()
                End If
                Call myRUP.DeleteRow(DTaskIsChange, CInt(rc("ID")))
            Next
        End If

        tsStatus.Text = "Готово"
        Cursor = OldCursor
        ' Layout is reset on every branch. The grid height is recomputed, the scroll position and
        ' grid location go back to the top-left, and the zoom saved at the start is restored last.
        DesRUP.DPlanModule.UpdateGridHeight(-1)
        'делаем снова перерисовку полос прокрутки
        UcPlan1.VScrollBar1.Value = 0
        DesRUP.DPlanModule.MainGridControl.Location = New Point(0, 0)
        DesRUP.Form.UcPlan1.ToolStripComboBoxZoomPercent.SelectedIndex = OldSelectedIndexZoom
    End Sub
#End Region

#Region "УП"

    ''' <summary>
    ''' The menu item and bAddProfile_Click both go through AddNewProfile, so profile creation
    ''' behaves the same from either place.
    ''' </summary>
    Private Sub bbiAddNewProfil_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiAddNewProfil.ItemClick
        AddNewProfile()

    End Sub

    Private Sub bAddProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAddProfile.Click
        AddNewProfile()

    End Sub
#End Region


End Class
