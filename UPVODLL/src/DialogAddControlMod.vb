' A dialog for choosing control forms for a plan module and the periods they apply to. Periods are
' semesters, or courses when there is one period per course. The constructor fills a control combo
' from ModPlan.ColumnsCntrColl and a period combo with one item per course and period, and in edit
' mode it loads the row's existing entries. btnAdd_Click turns the combo selection into CColumn
' entries kept in ContrImColl and shown in chkListContrIm, and checking or selecting a list entry
' loads it back into the combos. OK copies each entry's check state into IsVisible.
Imports DevExpress.XtraEditors.Controls


Public Class DialogAddControlMod

    Public ModPlan As CPlanModule
    ''' <summary>
    ''' Working CColumn entries keyed by the control ID as a string; Abbr holds the joined period
    ''' codes, and IsVisible is filled from the list on OK.
    ''' </summary>
    Public ContrImColl As Collection
    ''' <summary>
    ''' Edit-mode flag, set from the constructor; while True, btnAdd_Click leaves the combo checks
    ''' in place after adding.
    ''' </summary>
    Public isNotClearCtrl As Boolean = False

    ''' <summary>
    ''' Конструктор класса
    ''' </summary>
    ''' <param name="row">DataRow</param>
    ''' <param name="Plan">План</param>
    ''' <param name="vIsNotClear">Если True, то не очищать список ФК</param>
    ''' <remarks></remarks>
    Sub New(ByVal row As DataRow, ByVal Plan As CPlanModule, ByVal vIsNotClear As Boolean)
        InitializeComponent()

        ModPlan = Plan

        ' The title changes only in edit mode, and rows whose LevelNum is above 1 get the module
        ' wording.
        If vIsNotClear Then
            If GetValueIsDBNull(row("LevelNum")) > 1 Then
                Me.Text = "Редактировать контроль по модулю"
            Else
                Me.Text = "Редактировать контроль"
            End If
        End If

        Me.MemoEdit1.Text = row("Name")

        ' OK stays disabled until btnAdd_Click adds an entry or a list entry is checked.
        Me.OK_Button.Enabled = False

        'выводим список для выбора в combobox
        For Each col As CColumn In Me.ModPlan.ColumnsCntrColl
            ' Each item's value is the ID string, which the later Items(col.ID.ToString()) lookups
            ' use to find it again.
            Me.chkCmbControl.Properties.Items.Add(col.ID.ToString(), col.FullName, CheckState.Unchecked, True)
        Next

        If ModPlan.CountI = 1 And ModPlan.CountS = 0 Then
            Me.Label2.Text = "Курс"
        End If
        Me.chkCmbControl.Properties.SeparatorChar = ";"
        For kurs As Integer = 1 To ModPlan.CountC
            For sem As Integer = 1 To ModPlan.CountI
                ' Item values run from 1 to CountC*CountI in list order, so value minus one is the
                ' item's index; with CountI = 2, course 2 semester 1 gets value (2-1)*2+1 = 3 at
                ' index 2.
                Me.chkCmbImestr.Properties.Items.Add((kurs - 1) * ModPlan.CountI + sem, If(Me.ModPlan.CountI = 1, "Курс " & kurs, "Семестр " & GetStrImestrNum((kurs - 1) * ModPlan.CountI + sem)), CheckState.Unchecked, True)
            Next
        Next

        Me.chkCmbImestr.Properties.SeparatorChar = ";"
        Me.chkCmbControl.Properties.AllowMultiSelect = False

        Me.ContrImColl = New Collection
        Me.chkListContrIm.Items.Clear()

        Me.isNotClearCtrl = vIsNotClear
        ' IsNewAdd is False outside btnAdd_Click, so selecting a list entry reloads the combos.
        Me.IsNewAdd = False

        'Если редактируем
        If vIsNotClear Then
            Dim CountFC As Boolean = False

            'создаем объекты в коллекции
            For Each col As CColumn In Me.ModPlan.ColumnsCntrColl
                ' Only control columns with a non-empty value in the row are loaded; that value is
                ' a string of period codes, one character per period.
                If Not IsDBNull(row(col.Name)) AndAlso row(col.Name) <> "" Then
                    CountFC = True

                    'IsVisible так как создается объект по модулю
                    Dim _col As New CColumn(col.ID, col.FullName, col.Name, row(col.Name), False, False, False, False, False, False)
                    ' The copy carries the row's code string as its Abbr, which the list text and
                    ' the selection handlers read back.
                    Me.ContrImColl.Add(_col, _col.ID.ToString())

                    Me.chkListContrIm.Items.Add(_col, _col.FullName & If(Me.ModPlan.CountI = 1, " на курсах: ", " в семестрах: ") & _col.Abbr, CheckState.Checked, True)
                    Me.chkCmbControl.Properties.Items(col.ID.ToString()).Enabled = True
                    Me.chkCmbControl.Properties.Items(col.ID.ToString()).CheckState = CheckState.Checked

                    ' Each code character is turned back into a period number and checked at index
                    ' number minus one, which matches the item order built above.
                    For i As Integer = 1 To row(col.Name).ToString.Length
                        Me.chkCmbImestr.Properties.Items(GetNumImestrStr(Mid(row(col.Name), i, 1)) - 1).CheckState = CheckState.Checked
                    Next
                End If
            Next

            If CountFC = False Then
                For Each cCol As CColumn In ModPlan.ColumnsCntrColl
                    Me.chkCmbControl.Properties.Items(cCol.ID.ToString()).Enabled = True
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Форма контроля
    ''' </summary>
    ''' <param name="vID">ID формы контроля</param>
    ''' <returns>Возвращает объект CColumn</returns>
    ''' <remarks></remarks>
    Private ReadOnly Property ContrIm(ByVal vID As String) As CColumn
        Get
            ' Collection.Item throws when the key is absent; btnAdd_Click uses that exception to
            ' tell new entries from existing ones.
            Return Me.ContrImColl.Item(vID)
        End Get
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        For Each chk As CheckedListBoxItem In Me.chkListContrIm.Items
            ' CheckState is stored in the Boolean IsVisible, so Checked gives True and Unchecked
            ' gives False.
            Me.ContrIm(TryCast(chk.Value, CColumn).ID.ToString()).IsVisible = chk.CheckState
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Dim IsNewAdd As Boolean

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim col As CColumn
        Dim strImestr As String = ""
        ' IsNewAdd stays True while list items are added or renamed, so
        ' chkListContrIm_SelectedIndexChanged does not reset the combos during the update.
        Me.IsNewAdd = True

        'Находим strImestr, исходя из выбора в chkCmbImestr
        For Each chk As CheckedListBoxItem In Me.chkCmbImestr.Properties.Items
            ' Example: if the items with values 1 and 3 are checked, strImestr becomes the code of
            ' 1 followed by the code of 3.
            If chk.CheckState = CheckState.Checked Then
                ' Checked period codes are joined in list order with no separator; the edit and
                ' selection handlers read Abbr back one character at a time.
                strImestr &= GetStrImestrNum(CInt(chk.Value))
            End If
        Next

        ' The same strImestr is applied to each checked control item.
        For Each chk As CheckedListBoxItem In Me.chkCmbControl.Properties.Items
            If chk.CheckState = CheckState.Checked Then
                Try 'если уже добавили ранее, то изменяем его вывод в краткую форму
                    ' Example: if control 5 is already in ContrImColl, its Abbr and list text are
                    ' replaced and no second entry is added.
                    col = Me.ContrIm(CType(chk.Value, String))
                    col.Abbr = strImestr
                    Me.chkListContrIm.Items(col).Description = col.FullName & If(ModPlan.CountI = 1, " на курсах: ", " в семестрах: ") & col.Abbr
                Catch ex As Exception 'если еще не добавляли модуль, то добавляем
                    col = New CColumn(CInt(chk.Value), ModPlan.ColumnsCntrColl(CInt(chk.Value)).FullName, ModPlan.ColumnsCntrColl(CInt(chk.Value)).Name, strImestr, False, False, False, False, False, False)
                    Me.ContrImColl.Add(col, col.ID.ToString())
                    Me.chkListContrIm.Items.Add(col, col.FullName & If(ModPlan.CountI = 1, " на курсах: ", " в семестрах: ") & col.Abbr, CheckState.Checked, True)
                End Try
            End If
        Next

        'очищаем все флажки и списки
        If Not Me.isNotClearCtrl Then
            For Each chk As CheckedListBoxItem In Me.chkCmbImestr.Properties.Items
                chk.CheckState = CheckState.Unchecked
            Next
            For Each chk As CheckedListBoxItem In Me.chkCmbControl.Properties.Items
                chk.CheckState = CheckState.Unchecked
            Next
        End If
        Me.IsNewAdd = False
        Me.chkListContrIm.SelectionMode = SelectionMode.One
        ' After any add there is something to confirm, so OK is enabled.
        Me.OK_Button.Enabled = True
    End Sub

    Private Sub chkListContrIm_ItemCheck(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles chkListContrIm.ItemCheck
        ' e.State is the item's new state, so CheckAny starts as True when the entry is being
        ' checked.
        Dim CheckAny As Boolean = (e.State = CheckState.Checked)

        Dim FormControl As CColumn = CType(Me.chkListContrIm.Items(e.Index).Value, CColumn)
        'Снимаем все check-и
        For Each chk As CheckedListBoxItem In Me.chkCmbImestr.Properties.Items
            chk.CheckState = CheckState.Unchecked
        Next
        For Each chk As CheckedListBoxItem In Me.chkCmbControl.Properties.Items
            chk.CheckState = CheckState.Unchecked
        Next

        ' Only a newly checked entry is loaded back into the combos; unchecking an entry leaves
        ' both combos cleared.
        If CheckAny Then
            'Выставляем форму контроля
            Me.chkCmbControl.Properties.Items(FormControl.ID.ToString()).CheckState = CheckState.Checked
            For i As Integer = 1 To FormControl.Abbr.Length
                Dim NumModule As Integer = GetNumImestrStr(Mid(FormControl.Abbr, i, 1))
                Me.chkCmbImestr.Properties.Items(NumModule - 1).CheckState = CheckState.Checked
            Next
        End If

        ' OK stays enabled while any other entry is still checked, so unchecking the last checked
        ' entry disables it.
        For i As Integer = 0 To Me.chkListContrIm.ItemCount - 1
            If Not e.Index = i And Me.chkListContrIm.Items(i).CheckState = CheckState.Checked Then
                CheckAny = True
                Exit For
            End If
        Next

        Me.OK_Button.Enabled = CheckAny

    End Sub

    Private Sub chkListContrIm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkListContrIm.SelectedIndexChanged
        Dim FormControl As CColumn = CType(Me.chkListContrIm.SelectedValue, CColumn)

        'Снимаем все check-и
        If Not Me.IsNewAdd Then
            For Each chk As CheckedListBoxItem In Me.chkCmbImestr.Properties.Items
                chk.CheckState = CheckState.Unchecked
            Next
            For Each chk As CheckedListBoxItem In Me.chkCmbControl.Properties.Items
                chk.CheckState = CheckState.Unchecked
            Next

            'Выставляем форму контроля
            Me.chkCmbControl.Properties.Items(FormControl.ID.ToString()).CheckState = CheckState.Checked
            For i As Integer = 1 To FormControl.Abbr.Length
                Dim NumModule As Integer = GetNumImestrStr(Mid(FormControl.Abbr, i, 1))
                Me.chkCmbImestr.Properties.Items(NumModule - 1).CheckState = CheckState.Checked
            Next
        End If
    End Sub

    Private Sub chkCmbControl_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCmbControl.EditValueChanged
        ' The period combo is usable only once a control is checked, and Add needs both a control
        ' and at least one checked period.
        Me.chkCmbImestr.Enabled = (Me.chkCmbControl.EditValue <> "")
        Me.btnAdd.Enabled = (Me.chkCmbControl.EditValue <> "") And (Me.chkCmbImestr.EditValue <> "")

    End Sub

    Private Sub chkCmbImestr_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCmbImestr.EditValueChanged
        Me.btnAdd.Enabled = (Me.chkCmbControl.EditValue <> "") And (Me.chkCmbImestr.EditValue <> "")
    End Sub

    Private Sub chkListContrIm_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkListContrIm.TabIndexChanged
        ' Clears both combos, the same reset the list handlers do before loading an entry.
        For Each chk As CheckedListBoxItem In Me.chkCmbImestr.Properties.Items
            chk.CheckState = CheckState.Unchecked
        Next
        For Each chk As CheckedListBoxItem In Me.chkCmbControl.Properties.Items
            chk.CheckState = CheckState.Unchecked
        Next
    End Sub

    ''' <summary>
    ''' The delegate is kept in a field so that RemoveHandler can detach the exact instance added
    ''' earlier. Without this, each popup opening would stack another handler.
    ''' </summary>
    Private ctrlItemCheckHandler As DevExpress.XtraEditors.Controls.ItemCheckEventHandler = AddressOf ctrl_SelectedIndexChanged

    Private Sub chkCmbControl_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCmbControl.Popup
        Dim pop As DevExpress.Utils.Win.IPopupControl
        Dim peg As DevExpress.XtraEditors.PopupContainerControl
        Dim ctrl As DevExpress.XtraEditors.CheckedListBoxControl

        pop = TryCast(sender, DevExpress.Utils.Win.IPopupControl)
        ' The inner list is found by position: the popup window's fourth child, then that
        ' container's first child. A different popup layout would make these casts return Nothing.
        peg = TryCast(pop.PopupWindow.Controls(3), DevExpress.XtraEditors.PopupContainerControl)
        ctrl = TryCast(peg.Controls(0), DevExpress.XtraEditors.CheckedListBoxControl)

        ' Removing the handler before adding it keeps exactly one subscription however often the
        ' popup opens.
        RemoveHandler ctrl.ItemCheck, ctrlItemCheckHandler
        AddHandler ctrl.ItemCheck, ctrlItemCheckHandler
    End Sub

    Private Sub ctrl_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim pListBox As DevExpress.XtraEditors.CheckedListBoxControl = TryCast(sender, DevExpress.XtraEditors.CheckedListBoxControl)

        ' Every control item except the one selected in the popup list is unchecked, so at most
        ' one control stays checked, in line with AllowMultiSelect = False.
        For Each li As DevExpress.XtraEditors.Controls.CheckedListBoxItem In Me.chkCmbControl.Properties.Items
            'Перебираем элементы списка и оставляем отмеченным только выбранный в ListBox
            If Not li.Equals(TryCast(pListBox.SelectedItem, DevExpress.XtraEditors.Controls.CheckedListBoxItem)) Then
                'если элемент не выбран, то флажок снимается
                li.CheckState = CheckState.Unchecked
            End If
        Next
    End Sub
End Class
