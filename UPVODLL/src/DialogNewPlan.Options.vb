' A dialog where the user picks the parameters of a new plan. The selected tab fixes the education
' level (3, 2, 4 or 5), and radio buttons, combos and numeric fields fix the form code, form type,
' standard code, counts and dates. The constructor builds the tabs, sets defaults and loads lookup
' rows through clsWorkSpace. Every radio or tab change goes through GUI_Tuning, which recomputes
' the choices and then shows, enables and clamps controls. Callers read the result through the
' public Get* functions, all of which branch on GetEduLevel, so the selected tab decides every
' answer.
Imports SOLBEFEN

Partial Public Class DialogNewPlan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: fOfflineDB must be set and InitializeTabs must fill the etp* fields
    ''' before ShowTabs runs, since ShowTabs re-adds those pages and decides from fOfflineDB whether
    ''' the OO page is added.
    ''' </summary>
    Sub New(ByVal OfflineDB As Boolean)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().

        fOfflineDB = OfflineDB
        InitializeTabs()
        ShowTabs()

        cmbHType.SelectedIndex = 0
        cmbHTypeDPO.SelectedIndex = 0
        ' The OO form combo starts on its last item; GetEduForm maps only indexes 0 to 2 to a
        ' code.
        cmbEduFormOO.SelectedIndex = cmbEduFormOO.Properties.Items.Count - 1
        cmbTypeGYP.SelectedIndex = 0
        cmbTypeGYP_SPO.SelectedIndex = 0
        cmbTypeGYP_DPO.SelectedIndex = 0

        ' Same layout as the collapsed branch of cmbTypeGYP_DPO_SelectedIndexChanged, matching its
        ' default index 0.
        GroupBox5.Height = 113
        GroupBox6.Location = New Point(GroupBox6.Location.X, 230)
        GroupBox7.Location = New Point(GroupBox7.Location.X, 297)

        Dim WS As clsWorkSpace = Nothing

        ' Online only: the checked combo is filled with rows where Назначение=1, using Код as the
        ' item value that GetVZList later returns and Название as the text, all unchecked.
        If Not OfflineDB Then
            WS = New clsWorkSpace(True, 0, 0.0, "", "", "", False, Nothing)

            Dim rows() As DataRow = WS.plds.СправочникВидыРабот.Select("Назначение=1")
            For i As Integer = 0 To rows.Length - 1
                Dim drVZ As dsSOLBEFEN.СправочникВидыРаботRow = rows(i)
                chkCmbHPlanVZ.Properties.Items.Add(drVZ.Код, drVZ.Название, System.Windows.Forms.CheckState.Unchecked, True)
            Next

            ' The same filter is run again to choose the empty state: with no rows the combo shows
            ' a placeholder and is disabled; otherwise Label8 is hidden and Panel1 moves up to
            ' take its place.
            If WS.plds.СправочникВидыРабот.Select("Назначение=1").Length = 0 Then
                chkCmbHPlanVZ.Text = "[Отсутствуют виды занятий для школы]"
                chkCmbHPlanVZ.Enabled = False
            Else
                Label8.Visible = False
                Panel1.Location = New Point(Panel1.Location.X, Label8.Location.Y)
                chkCmbHPlanVZ.Text = "[Не выбраны виды занятий]"
            End If

        End If

        ' Offline, the workspace is built with the offline flag, so dvBaseSPO gets a source table
        ' on both paths.
        If WS Is Nothing Then
            WS = New clsWorkSpace(True, 0, 0.0, "", "", "", OfflineDB, Nothing)
        End If
        ' Until this line dvBaseSPO is Nothing and UpdBaseSPO returns at once.
        dvBaseSPO = New DataView(WS.plds.СправочникБазы)

        chkImportWorksVO.Checked = False
        ' Each import checkbox starts unchecked and is shown only on the tab whose level equals
        ' ImportedWorks.EduLevel; GetUseImportedWorks checks the same pairing again.
        chkImportWorksVO.Visible = ImportedWorks IsNot Nothing AndAlso ImportedWorks.EduLevel = 3
        chkImportWorksSPO.Checked = False
        chkImportWorksSPO.Visible = ImportedWorks IsNot Nothing AndAlso ImportedWorks.EduLevel = 2
        chkImportWorksDO.Checked = False
        chkImportWorksDO.Visible = ImportedWorks IsNot Nothing AndAlso ImportedWorks.EduLevel = 4
        chkImportWorksOO.Checked = False
        chkImportWorksOO.Visible = ImportedWorks IsNot Nothing AndAlso ImportedWorks.EduLevel = 5

    End Sub

    '---------------------------------------------------------
    ' Отобразить список баз для СПО
    Private Sub UpdBaseSPO()
        ' Filters the base list by form code and preselects a base. Form 4 keeps Уровень 2 without
        ' Код 5; form 6 keeps Уровень 1; any other form leaves the earlier filter. Example: rbNPO
        ' checked gives form 6, filter "[Уровень]=1" and EditValue 1.
        If dvBaseSPO Is Nothing Then Exit Sub
        Dim eform As Integer = GetEduForm()

        If eform = 4 Then
            dvBaseSPO.RowFilter = "[Уровень]=" & 2 & " AND Код <> " & 5
        ElseIf eform = 6 Then
            dvBaseSPO.RowFilter = "[Уровень]=" & 1
        End If

        With BaseEditSPO.Properties
            .DataSource = dvBaseSPO
            .DisplayMember = "Наименование"
            .ValueMember = "Код"
        End With
        ' The editor is rebound and refreshed before EditValue is set, so the preselected value is
        ' looked up in the newly filtered list.
        BaseEditSPO.Update()
        BaseEditSPO.Refresh()

        Dim v As Integer = 0
        If eform = 6 Then
            v = 1
        ElseIf eform = 4 Then
            v = 3
        End If

        ' UpdBaseSPO is called only on level 2, where GetEduForm returns 6 or 4, so v is 1 or 3 in
        ' practice.
        BaseEditSPO.EditValue = v
    End Sub
    '---------------------------------------------------------

    Private Sub DialogNewPlan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load '_________________________________ ЗАГРУЗКА
        ' Reset to 0 so that closing the form any way other than OK gives the same code as Cancel;
        ' GUI_Tuning then applies the rules for the first tab.
        ActionCode = 0
        GUI_Tuning()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' ImportedWorks.UseIt is taken from whichever tab is selected at the moment OK is pressed.
        ActionCode = 2
        If ImportedWorks IsNot Nothing Then
            ImportedWorks.UseIt = GetUseImportedWorks()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        ActionCode = 0
    End Sub

    '-------------------------------------------------------------------------------------------

    ' Добавление вкладки ОО

    Private Sub InitializeTabs()
        ' Keeps references to the designer pages so ShowTabs can remove and add them again.
        etpVO = tpVO
        etpSPO = tpSPO
        etpDPO = tpDPO

        etpOO = tpOO
    End Sub

    Public Sub ShowTabs()
        ' The control is hidden while its pages are rebuilt. Pages are added in the fixed order
        ' VO, SPO, DPO, then OO only when online.
        TabEduType.Visible = False
        For Each tp As TabPage In TabEduType.TabPages
            TabEduType.TabPages.Remove(tp)
        Next

        TabEduType.TabPages.Add(etpVO)
        TabEduType.TabPages.Add(etpSPO)
        TabEduType.TabPages.Add(etpDPO)
        If Not fOfflineDB Then
            TabEduType.TabPages.Add(etpOO)
        End If
        TabEduType.Visible = True
    End Sub

    '-------------------------------------------------------------------------------------------

    Public Function GetEduLevel() As Integer
        ' Matches the selected page by Name: 3 for tpVO, 2 for tpSPO, 4 for tpDPO, 5 for tpOO. No
        ' match falls through to the Integer default 0.
        Select Case TabEduType.SelectedTab.Name
            Case tpVO.Name : Return 3
            Case tpSPO.Name : Return 2
            Case tpDPO.Name : Return 4
            Case tpOO.Name : Return 5
        End Select
    End Function

    ''' <summary>
    ''' Level 4 gives 105 or 13, level 2 gives 6 or 4, and level 5 gives 102 to 104 by combo index.
    ''' Every other level takes the first checked of rbSpec 1, rbMag 3, rbAsp 7, rbOrd 10, rbInt 11
    ''' and rbAssist 12, else 2 (for example when rbBak is checked).
    ''' </summary>
    Public Function GetEduForm() As Integer
        If GetEduLevel() = 4 Then
            If rbDO_DOch.Checked Then
                Return 105
            Else
                Return 13
            End If
        End If

        ' rbSPO checked and neither radio checked both give 4.
        If GetEduLevel() = 2 Then
            If rbNPO.Checked Then
                Return 6
            ElseIf rbSPO.Checked Then
                Return 4
            Else
                Return 4
            End If
        End If

        If GetEduLevel() = 5 Then
            Select Case cmbEduFormOO.SelectedIndex
                Case 0 : Return 102
                Case 1 : Return 103
                Case 2 : Return 104
            End Select
            ' No selection (-1) or an index above 2 gives 0.
            Return 0
        End If

        If rbSpec.Checked Then Return 1
        If rbMag.Checked Then Return 3
        If rbAsp.Checked Then Return 7
        If rbOrd.Checked Then Return 10
        If rbInt.Checked Then Return 11
        If rbAssist.Checked Then Return 12
        Return 2

    End Function

    Public Function GetMagM3() As Boolean
        ' Uses non-short-circuit And, so both sides are evaluated; GUI_Tuning clears chkMagM3
        ' whenever it is hidden.
        Return GetEduForm() = 3 And chkMagM3.Checked
    End Function

    Public Function GetMilitary() As Boolean
        Return chkMilitary.Checked
    End Function

    ''' <summary>
    ''' Levels 4 and 2 return 1, 3 or a default of 2. Every other level, 5 included, uses the VO
    ''' radios, whose default is 1.
    ''' </summary>
    Public Function GetFormType() As Integer
        If GetEduLevel() = 4 Then
            If rbO_DPO.Checked Then Return 1
            If rbOZ_DPO.Checked Then Return 3
            Return 2
        End If

        If GetEduLevel() = 2 Then
            If rbO_SPO.Checked Then Return 1 ' Очная
            If rbOZ_SPO.Checked Then Return 3 ' ОЗФО (вечерняя)
            Return 2 ' Заочная
        End If

        If rbOZ_VO.Checked Then Return 3
        If rbZ_VO.Checked Then Return 2
        Return 1
    End Function

    Public Function GetSO() As Boolean
        If GetEduLevel() = 3 Then Return chkSO.Checked
        If GetEduLevel() = 2 Then Return chkSokr_SPO.Checked
        Return False
    End Function

    ''' <summary>
    ''' Codes are Single; 3.0, 3.5, 3.75, 4.0 and 4.5 are exact in binary floating point, so the
    ''' equality tests elsewhere in the class match them reliably. On level 3, 3.75 means neither
    ''' rbGOS3 nor rbGOS3p is checked.
    ''' </summary>
    Public Function GetGOS() As Single
        If GetEduLevel() = 3 Then
            If rbGOS3.Checked Then Return 3.0 ' ФГОС 3
            If rbGOS3p.Checked Then Return 3.5 ' ФГОС 3+
            Return 3.75 ' ФГОС 3++
        End If

        If GetEduLevel() = 2 Then
            If rbTOP50.Checked Then Return 4.0 ' ТОП
            If rb4plus.Checked Then Return 4.5
            If rbSPO3pp.Checked Then Return 3.75
            Return 3.5 ' ФГОС
        End If

        Return 3.5
    End Function

    ''' <summary>
    ''' Level 3: 6 for form 7, 5 for forms 10 to 12, else 7. Level 4: 1 when under a year, else
    ''' years plus one, so nmdCountYears 2 gives 3. Level 5 with form 0 returns the default 0.
    ''' </summary>
    Public Function GetCountC() As Integer
        Select Case GetEduLevel()
            Case 3
                Select Case GetEduForm()
                    Case 7
                        Return 6
                    Case 10,
                        11,
                        12
                        Return 5
                    Case Else
                        Return 7
                End Select
            Case 4
                If rbLessOneYear.Checked Then
                    Return 1
                Else
                    Return nmdCountYears.Value + 1
                End If
            Case 2
                Return numC_SPO.Value
            Case 5
                Select Case GetEduForm()
                    Case 102 : Return 4
                    Case 103 : Return 5
                    Case 104 : Return 2
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Levels 3 and 2 never return less than 1. Level 4 under a year is always 1. Level 5 returns
    ''' nmdCountInt as it stands.
    ''' </summary>
    Public Function GetCountIm() As Integer
        Select Case GetEduLevel()
            Case 3
                If numCountIm.Value <= 0 Then Return 1
                Return numCountIm.Value
            Case 4
                If rbLessOneYear.Checked Then Return 1
                Return nmdCountImestr.Value
            Case 2
                If numI_SPO.Value <= 0 Then Return 1
                Return numI_SPO.Value
            Case 5
                Return nmdCountInt.Value
        End Select
    End Function

    ''' <summary>
    ''' Negative values are turned into 0; levels other than 2 and 3 have no such count.
    ''' </summary>
    Public Function GetCountS() As Integer
        Select Case GetEduLevel()
            Case 2
                If numS_SPO.Value < 0 Then Return 0 Else Return numS_SPO.Value
            Case 3
                If numCountS.Value < 0 Then Return 0 Else Return numCountS.Value
            Case Else
                Return 0
        End Select
    End Function

    Public Function GetCountDay() As Integer
        ' A fixed 6 that does not depend on any control.
        Return 6
    End Function

    ''' <summary>
    ''' On level 3, cmbHTypeAsp is read only for form 7 with GOS 3.75, the same case in which
    ''' GUI_Tuning hides cmbHType and shows GroupBox2. A selection of -1 and every other level give
    ''' 0.
    ''' </summary>
    Public Function GetHType() As Integer
        Dim i As Integer = 0
        Select Case GetEduLevel()
            Case 3
                If GetEduForm() = 7 AndAlso GetGOS() = 3.75 Then
                    i = cmbHTypeAsp.SelectedIndex
                Else
                    i = cmbHType.SelectedIndex
                End If
            Case 4
                i = cmbHTypeDPO.SelectedIndex
        End Select
        If i >= 0 Then Return i Else Return 0
    End Function

    ''' <summary>
    ''' Returns the Код values of checked items; offline the combo is never filled, so the list is
    ''' empty.
    ''' </summary>
    Public Function GetVZList() As List(Of Integer)
        Dim vzList As New List(Of Integer)
        For Each cb As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbHPlanVZ.Properties.Items
            If cb.CheckState = System.Windows.Forms.CheckState.Checked Then
                vzList.Add(cb.Value)
            End If
        Next
        Return vzList
    End Function

    ''' <summary>
    ''' On level 2 the combo is read only when GOS is 4 or 4.5, which is the same isSHAGI case in
    ''' which GUI_Tuning shows it; otherwise 0.
    ''' </summary>
    Public Function GetTypeGYP() As Integer
        Select Case GetEduLevel()
            Case 3 : Return cmbTypeGYP.SelectedIndex
            Case 2, 1
                If GetGOS() >= 4 Then
                    Return cmbTypeGYP_SPO.SelectedIndex
                End If
            Case 4 : Return cmbTypeGYP_DPO.SelectedIndex
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' For levels without a date editor, Nothing in a Date function returns Date.MinValue.
    ''' </summary>
    Public Function GetStartDate() As Date
        Select Case GetEduLevel()
            Case 3 : Return StartDateEdit.EditValue
            Case 2, 1 : Return StartDateEdit_SPO.EditValue
            Case 4 : Return StartDateEdit_DPO.EditValue
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' End date is one year after the start, minus one day: a start on the first of September ends
    ''' on the last day of August a year later. Level 4 reads its own end editor instead.
    ''' </summary>
    Public Function GetEndDate() As Date
        Select Case GetEduLevel()
            Case 3, 2, 1
                Dim plusyear As Date = DateAdd(DateInterval.Year, 1, GetStartDate)
                Return DateAdd(DateInterval.Day, -1, plusyear)
            Case 4 : Return EndDateEdit_DPO.EditValue
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Returns the editor value on level 2 or 1, or whenever the value is not DBNull; otherwise 0.
    ''' </summary>
    Public Function GetBase() As Integer
        If GetEduLevel() = 2 OrElse
           GetEduLevel() = 1 OrElse
           Not IsDBNull(BaseEditSPO.EditValue) Then
            Return BaseEditSPO.EditValue
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' True only when the selected tab's checkbox is ticked and ImportedWorks has that tab's level;
    ''' an unmatched tab gives the default False.
    ''' </summary>
    Public Function GetUseImportedWorks() As Boolean
        Select Case TabEduType.SelectedTab.Name
            Case tpVO.Name : Return chkImportWorksVO.Checked AndAlso ImportedWorks IsNot Nothing AndAlso ImportedWorks.EduLevel = 3
            Case tpSPO.Name : Return chkImportWorksSPO.Checked AndAlso ImportedWorks IsNot Nothing AndAlso ImportedWorks.EduLevel = 2
            Case tpDPO.Name : Return chkImportWorksDO.Checked AndAlso ImportedWorks IsNot Nothing AndAlso ImportedWorks.EduLevel = 4
            Case tpOO.Name : Return chkImportWorksOO.Checked AndAlso ImportedWorks IsNot Nothing AndAlso ImportedWorks.EduLevel = 5
        End Select
    End Function

    ''' <summary>
    ''' Default True is replaced in the constructor before ShowTabs reads it. maxI is the upper
    ''' bound GUI_Tuning gives the count fields.
    ''' </summary>
    Private fOfflineDB As Boolean = True
    Private maxI As Integer = 5

    '-----------------------------------------------------------------------
    ' ФИЗИЧЕСКОЕ ВЫКЛЮЧЕНИЕ ЭЛЕМЕНТОВ ИНТЕРФЕЙСА НЕ ПРИ ОПРЕДЕЛЕННЫХ УСЛОВИЯХ
    Private Sub GUI_Tuning()
        ' Form, type and GOS are read once here. Setting a radio's Checked further down raises
        ' CheckedChanged, whose handler calls GUI_Tuning again, so a nested pass runs with the new
        ' selection.
        Dim EduForm As Integer = GetEduForm()
        Dim FormType As Integer = GetFormType()
        Dim GOS As Single = GetGOS()
        chkMilitary.Visible = (EduForm = 3 Or EduForm = 2 Or EduForm = 1)

        rbGOS3pp.Enabled = Not (EduForm = 12)

        chkMagM3.Visible = EduForm = 3 AndAlso rbGOS3.Checked
        rbInt.Visible = rbGOS3.Checked OrElse rbGOS3pp.Checked

        rbGOS3p.Visible = Not (EduForm = 11)

        ' rbAssist is usable only with GOS 3.5, that is when rbGOS3p is checked.
        rbAssist.Enabled = GOS = 3.5
        rbGOS3.Visible = Not (EduForm = 7)
        rbGOS3.Enabled = Not (EduForm = 12)

        ' Hidden checkboxes are cleared so GetMagM3 and GetMilitary never report a state the user
        ' cannot see.
        If Not chkMagM3.Visible Then chkMagM3.Checked = False
        If Not chkMilitary.Visible Then chkMilitary.Checked = False
        chkMagM3.BackColor = rbMag.BackColor


        ' Form 7 hides rbGOS3, so rbGOS3p moves into its slot at (10,15) and rbGOS3pp moves up
        ' beside it.
        rbGOS3p.Location = If(EduForm = 7, New Point(10, 15), New Point(187, 15))
        rbGOS3pp.Location = If(EduForm = 7, New Point(187, 15), New Point(10, 43))
        grbOST.Location = If(EduForm = 7 Or EduForm = 10 Or EduForm = 12, New Point(6, 230), New Point(6, 259))
        grbFormType.Height = If(EduForm = 7 Or EduForm = 10 Or EduForm = 12, 45, 70)
        rbO_VO.Enabled = True
        ' And binds tighter than Or, so this reads as (form 7 and GOS not 3.5) or form 11, 10 or
        ' 12. Form 7 with 3.75 disables it; form 7 with 3.5 leaves it enabled.
        rbOZ_VO.Enabled = Not (EduForm = 7 And Not GOS = 3.5 Or EduForm = 11 Or EduForm = 10 Or EduForm = 12)
        rbZ_VO.Enabled = Not (EduForm = 11 Or EduForm = 10 Or EduForm = 12)

        ' A checked option that has just been disabled falls back to the first option in its
        ' group.
        If rbOZ_VO.Checked And Not rbOZ_VO.Enabled Then rbO_VO.Checked = True
        If rbZ_VO.Checked And Not rbZ_VO.Enabled Then rbO_VO.Checked = True

        If rbZ_SPO.Checked And Not rbZ_SPO.Enabled Then rbO_SPO.Checked = True
        If rbGOS3pp.Checked And Not rbGOS3pp.Enabled Then rbGOS3p.Checked = True

        ' Disabled for forms 7 or 10 with GOS 3, and for form 11 with any GOS.
        chkSO.Enabled = Not ((EduForm = 7 Or EduForm = 10) And GOS = 3 Or EduForm = 11)
        chkSokr_SPO.Enabled = EduForm = 4
        If chkSO.Checked And Not chkSO.Enabled Then chkSO.Checked = False
        If chkSokr_SPO.Checked And Not chkSokr_SPO.Enabled Then chkSokr_SPO.Checked = False

        If EduForm = 7 Then rbGOS3pp.Text = "ФГТ (2022)" Else If EduForm = 11 Then rbGOS3pp.Text = "Треб. (2023)" Else rbGOS3pp.Text = "ФГОС ВО (3++)"
        If EduForm = 11 OrElse EduForm = 10 Then rbGOS3.Text = "ФГТ" Else rbGOS3.Text = "ФГОС ВПО (3)"
        ' Form 7 with GOS 3.75 swaps cmbHType for GroupBox2, matching the cases in GetHType and
        ' GetZE.
        Label3.Visible = Not (EduForm = 7 And GOS = 3.75)
        cmbHType.Visible = Not (EduForm = 7 And GOS = 3.75)
        grbOST.Height = If(EduForm = 7 And GOS = 3.75, 45, 75)
        GroupBox2.Visible = EduForm = 7 And GOS = 3.75
        GroupBox2.Location = New Point(6, 275)

        ' The S fields apply only to form type 2.
        numCountS.Visible = FormType = 2
        LabelCountS.Visible = FormType = 2
        numS_SPO.Visible = FormType = 2
        lblS_SPO.Visible = FormType = 2

        ' Counts are reset on every pass, so a value the user typed returns to its default after
        ' any radio or tab change. Precedence makes the default 2 for form 7, or for forms 10 and
        ' 11 with GOS 3.75, and otherwise 1.
        If GetEduLevel() = 3 Then
            If EduForm = 7 Or EduForm = 12 Or EduForm = 11 Or EduForm = 10 Then
                SetValNum(numCountIm, 1, maxI, If(EduForm = 7 Or (EduForm = 10 Or EduForm = 11) And GOS = 3.75, 2, 1))
                SetValNum(numCountS, 0, 0, 0)
            Else
                ' Type 2: numCountIm is 1 to maxI at 1 and numCountS is 0 to maxI at 3. Other
                ' types: numCountIm is 2 to maxI at 2 and numCountS is pinned to 0.
                SetValNum(numCountIm, If(FormType = 2, 1, 2), maxI, If(FormType = 2, 1, 2))
                SetValNum(numCountS, If(FormType = 2, 0, 0), If(FormType = 2, maxI, 0), If(FormType = 2, 3, 0))
            End If
        ElseIf GetEduLevel() = 2 Then
            ' Form 6 pins numS_SPO to 0. Other forms give numI_SPO a value of 2 and let numS_SPO
            ' range up to maxI only for type 2.
            If EduForm = 6 Then
                SetValNum(numI_SPO, 1, maxI, 2)
                SetValNum(numS_SPO, 0, 0, 0)
            Else
                SetValNum(numI_SPO, If(FormType = 2, 1, 2), maxI, 2)
                SetValNum(numS_SPO, If(FormType = 2, 0, 0), If(FormType = 2, maxI, 0), 0)
            End If
        End If

        If GetEduLevel() = 2 Then UpdBaseSPO()

        ' The SPO plan-type combo and its start date apply only for GOS 4 or 4.5, and the date
        ' appears only when the type index is 1.
        Dim isSHAGI As Boolean = GetGOS() = 4 OrElse GetGOS() = 4.5
        cmbTypeGYP_SPO.Visible = isSHAGI
        Label4.Visible = isSHAGI
        Label1.Visible = isSHAGI AndAlso GetTypeGYP() = 1
        StartDateEdit_SPO.Visible = isSHAGI AndAlso GetTypeGYP() = 1
    End Sub

    ''' <summary>
    ''' Invalid or negative arguments are ignored. Dropping Minimum and Value to 0 first keeps every
    ''' later assignment in range, so no previous range can make Value or Minimum throw. Example:
    ''' range 2..5 at 4 with (0,0,0) goes min 0, value 0, max 0, value 0, min 0. Each Value change
    ''' also raises ValueChanged.
    ''' </summary>
    Private Sub SetValNum(ByVal ct As NumericUpDown, ByVal min As Integer, ByVal max As Integer, ByVal val As Integer)
        ' Проверить значение val на попадание в [min..max]
        If val < min Or val > max Or min > max Or min < 0 Or max < 0 Or val < 0 Then Exit Sub

        ' Установить значение
        ct.Minimum = 0
        ct.Value = 0

        ct.Maximum = max
        ct.Value = val

        ct.Minimum = min
    End Sub

    Private Sub SelectEdutype(ByVal sender As Object, ByVal e As EventArgs) Handles rbOrd.CheckedChanged, rbSpec.CheckedChanged, rbAsp.CheckedChanged, rbBak.CheckedChanged, rbMag.CheckedChanged, rbNPO.CheckedChanged, rbSPO.CheckedChanged, rbInt.CheckedChanged, rbAssist.CheckedChanged
        ' checked and backcolor are resolved late-bound on the Object sender. Both the radio being
        ' unchecked and the one being checked raise this, so GUI_Tuning runs twice per switch.
        If sender.checked = True Then sender.backcolor = SystemColors.InactiveCaption Else sender.backcolor = Color.Transparent
        GUI_Tuning()
    End Sub

    Private Sub SelectGOStype(ByVal sender As Object, ByVal e As EventArgs) Handles rbGOS3.CheckedChanged, rbGOS3p.CheckedChanged, rbGOS3pp.CheckedChanged
        If sender.checked = True Then sender.backcolor = SystemColors.InactiveCaption Else sender.backcolor = Color.Transparent
        GUI_Tuning()
    End Sub

    Private Sub SelectEduFormtype(ByVal sender As Object, ByVal e As EventArgs) Handles rbOZ_VO.CheckedChanged, rbO_VO.CheckedChanged, rbZ_VO.CheckedChanged, rbO_SPO.CheckedChanged, rbZ_SPO.CheckedChanged, rbOZ_SPO.CheckedChanged, rbO_DPO.CheckedChanged, rbOZ_DPO.CheckedChanged, rbZ_DPO.CheckedChanged
        If sender.checked Then sender.backcolor = SystemColors.InactiveCaption Else sender.backcolor = Color.Transparent
        GUI_Tuning()
    End Sub

    ' Если число имрус больше 1, то заочные недели = 0
    Private Sub numCountIm_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles numCountIm.ValueChanged, numI_SPO.ValueChanged
        ' Applies only to form type 2. GetCountIm reads the field that belongs to the current
        ' level, not the sender. Above 1 the S field is pinned to 0; at 1 it gets range 0..3 at 3,
        ' narrower than GUI_Tuning's 0..maxI.
        If GetFormType() = 2 Then
            ' Заочная
            If GetCountIm() > 1 Then
                If GetEduLevel() = 3 Then
                    SetValNum(numCountS, 0, 0, 0)
                Else
                    SetValNum(numS_SPO, 0, 0, 0)
                End If
            Else
                If GetEduLevel() = 3 Then
                    SetValNum(numCountS, 0, 3, 3)
                    numCountS.Enabled = True
                Else
                    SetValNum(numS_SPO, 0, 3, 3)
                    numS_SPO.Enabled = True
                End If
            End If
        End If
    End Sub

    ' Если число ЗЕД больше 0, то Имрус = 1
    Private Sub numS_SPO_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles numS_SPO.ValueChanged
        ' Setting numI_SPO to 1 raises its ValueChanged when the value actually changes, and that
        ' handler then resets numS_SPO to range 0..3 at 3.
        If GetFormType() = 2 Then
            If numS_SPO.Value > 0 Then
                numI_SPO.Value = 1
            End If
        End If
    End Sub


    Private Sub rbMoreOneYear_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbMoreOneYear.CheckedChanged
        ' With plan type index 1, the end date is the start plus nmdCountYears years minus one
        ' day, and the end editor is hidden because the value is derived.
        nmdCountYears.Enabled = sender.checked
        nmdCountImestr.Enabled = sender.checked
        If cmbTypeGYP_DPO.SelectedIndex = 1 Then
            EndDateEdit_DPO.EditValue = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Year, nmdCountYears.Value, StartDateEdit_DPO.EditValue))
            EndDateEdit_DPO.Visible = False
            Label14.Visible = False
        End If
    End Sub

    Private Sub rbLessOneYear_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbLessOneYear.CheckedChanged
        ' With plan type index 1, the end editor is shown again so an under-one-year end date can
        ' be entered by hand.
        nmdCountImestr.Enabled = Not sender.checked
        If cmbTypeGYP_DPO.SelectedIndex = 1 Then
            EndDateEdit_DPO.Visible = True
            Label14.Visible = True
        End If
    End Sub

    Public Function GetLessOneYear() As Boolean
        Return rbLessOneYear.Checked
    End Function

    Public Function GetZE() As Boolean
        ' Levels 4 and 5 read rbZE, and form 7 with GOS 3.75 reads rbZEAsp. Otherwise level 2
        ' gives False and every other level gives True.
        If GetEduLevel() = 4 Or GetEduLevel() = 5 Then
            Return rbZE.Checked
        End If
        If GetEduForm() = 7 AndAlso GetGOS() = 3.75 Then Return rbZEAsp.Checked


        If GetEduLevel() = 2 Then Return False
        Return True
    End Function

    Public Function GetOnlyAud() As Boolean
        If GetEduLevel() = 4 Then
            Return rbAud.Checked
        Else
            Return False
        End If
    End Function

    Private Sub TabEduType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabEduType.SelectedIndexChanged
        GUI_Tuning()
    End Sub

    Private Sub cmbTypeGYP_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTypeGYP.SelectedIndexChanged
        ' Index 1 shows the start date and defaults it to the first of September of the current
        ' year; other indexes only hide it.
        If cmbTypeGYP.SelectedIndex = 1 Then
            Label10.Visible = True
            StartDateEdit.Visible = True
            StartDateEdit.EditValue = New Date(Now.Year, 9, 1)
        Else
            Label10.Visible = False
            StartDateEdit.Visible = False
        End If
    End Sub

    Private Sub cmbTypeGYP_SPO_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTypeGYP_SPO.SelectedIndexChanged
        If cmbTypeGYP_SPO.SelectedIndex = 1 Then
            Label1.Visible = True
            StartDateEdit_SPO.Visible = True
            StartDateEdit_SPO.EditValue = New Date(Now.Year, 9, 1)
        Else
            Label1.Visible = False
            StartDateEdit_SPO.Visible = False
        End If
    End Sub

    Private Sub cmbTypeGYP_DPO_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTypeGYP_DPO.SelectedIndexChanged
        ' Index 1 defaults the start to the first of September of this year and the end to the
        ' last of August nmdCountYears later. GroupBox5 grows and groups 6 and 7 shift down; other
        ' indexes restore the constructor layout.
        If cmbTypeGYP_DPO.SelectedIndex = 1 Then
            Label12.Visible = True
            StartDateEdit_DPO.Visible = True
            StartDateEdit_DPO.EditValue = New Date(Now.Year, 9, 1)

            Label14.Visible = True
            EndDateEdit_DPO.Visible = True
            EndDateEdit_DPO.EditValue = New Date(CInt(Now.Year + nmdCountYears.Value), 8, 31)
            GroupBox5.Height = 162
            GroupBox6.Location = New Point(GroupBox6.Location.X, 280)
            GroupBox7.Location = New Point(GroupBox7.Location.X, 348)
        Else
            Label12.Visible = False
            StartDateEdit_DPO.Visible = False

            Label14.Visible = False
            EndDateEdit_DPO.Visible = False
            GroupBox5.Height = 113
            GroupBox6.Location = New Point(GroupBox6.Location.X, 230)
            GroupBox7.Location = New Point(GroupBox7.Location.X, 297)
        End If
    End Sub

    Private Sub StartDateEdit_DPO_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles StartDateEdit_DPO.EditValueChanged
        ' The end date must fall at least one day after the start.
        EndDateEdit_DPO.Properties.MinValue = DateAdd(DateInterval.Day, 1, StartDateEdit_DPO.EditValue)
        EndDateEdit_DPO.Properties.MaxValue = #12/31/9999#
    End Sub

End Class
