''' <summary>
''' Dialog for editing the data printed in a commission protocol, backed by the plan row
''' `fRUP.MyPlanRow` and the settings object `fRUP.Settings`. The constructor binds three lookups to
''' data views and fills course and semester lists. It then copies stored values into the controls,
''' turning empty dates into `DBNull` so the editors show blanks. `OK_Button_Click` copies the
''' values back the opposite way. When a report object is passed in, a template section also
''' appears: `bSrc` picks a `.frx` file into `sFN`, `bEdit` opens it in the FastReport designer with
''' the report data registered, and OK saves a changed path to `PathTemplates.xml`. On load, the
''' form shrinks by the height of every hidden panel.
''' </summary>
Public Class dlgCreateProtokol
    ''' <summary>
    ''' Read in the constructor and written back on OK. `bPathForCopy_Click` changes
    ''' `Settings.PathSaveProtok` at once, so that change stays even if the dialog is cancelled.
    ''' </summary>
    Private fRUP As CRUP
    ''' <summary>
    ''' Starts as the stored type-2 template path, or empty when there is none. `bSrc_Click`
    ''' replaces it, and `bEdit_Click` loads the template from it.
    ''' </summary>
    Private sFN As String = "" ' путь к шаблону протокола
    ''' <summary>
    ''' Optional. When it is Nothing, the template group is hidden and no data is registered for the
    ''' designer.
    ''' </summary>
    Private fDataRep As clDataReport

    Public Sub New(ByVal vRUP As CRUP, Optional ByVal vDataRep As clDataReport = Nothing)
        InitializeComponent()
        fRUP = vRUP
        fDataRep = vDataRep

        ' Gives an empty protocol file name the default value before it is copied into
        ' `txtFileName` further down.
        If fRUP.Settings.FileNameProtok = "" Then
            fRUP.Settings.FileNameProtok = "Протокол"
        End If


        ' Each lookup gets its own `DataView` over its own table, with the `Name` column shown and
        ' the `ID` column stored.
        Dim dv As New DataView(fRUP.tblOsnovIUP)
        With LookUpEditOsnovIUP.Properties
            .DataSource = dv
            .DisplayMember = "Name"
            .ValueMember = "ID"
        End With

        ' Заполняем списки курсов и семестров
        cmbCourse.Properties.Items.Clear()
        cmbImestr.Properties.Items.Clear()
        ' Lists courses 1 to `CountC`, skipping hidden ones. For example, `CountC` = 4 with course
        ' 2 hidden gives the items 1, 3 and 4.
        For I As Integer = 1 To fRUP.CountC
            If Not fRUP.Settings.HideCourse(I) Then
                cmbCourse.Properties.Items.Add(I.ToString)
            End If
        Next
        For I As Integer = 1 To fRUP.CountI
            cmbImestr.Properties.Items.Add(I.ToString)
        Next
        ' With a single semester there is nothing to choose, so the semester box and its label are
        ' hidden.
        If fRUP.CountI = 1 Then
            cmbImestr.Visible = False
            lblImestr.Visible = False
        End If


        dv = New DataView(fRUP.tblOsnovaPriema)
        With LookUpEditOsnova.Properties
            .DataSource = dv
            .DisplayMember = "Name"
            .ValueMember = "ID"
        End With

        dv = New DataView(fRUP.tblComisAnswer)
        With LookUpEditComisAnswer.Properties
            .DataSource = dv
            .DisplayMember = "Name"
            .ValueMember = "ID"
        End With


        txtNumProtokol.EditValue = fRUP.MyPlanRow!НомерПротокКомиссии
        ' A protocol date that was never saved defaults to the current date and time.
        If fRUP.MyPlanRow.IsДатаПротокКомиссииNull Then
            DateComisEdit.EditValue = Now
        Else
            DateComisEdit.EditValue = fRUP.MyPlanRow.ДатаПротокКомиссии
        End If
        StartTimeEdit.EditValue = fRUP.Settings.StartTime
        EndTimeEdit.EditValue = fRUP.Settings.EndTime
        numCountAll.Value = fRUP.Settings.CountAll
        numCountPresent.Value = fRUP.Settings.CountPresent
        numCountZa.Value = fRUP.Settings.CountZa
        numCountProtiv.Value = fRUP.Settings.CountProtiv
        numCountVozderg.Value = fRUP.Settings.CountVozderg

        LookUpEditOsnovIUP.EditValue = Main.GetValueIsDBNull(fRUP.MyPlanRow!ОснованиеИУП)

        ' A date setting equal to Nothing becomes `DBNull` so the editor shows an empty field.
        ' `OK_Button_Click` reverses this mapping.
        DateEditFirstO.EditValue = If(fRUP.Settings.FirstDateObuch = Nothing, DBNull.Value, fRUP.Settings.FirstDateObuch)
        DateEditLastO.EditValue = If(fRUP.Settings.LastDateObuch = Nothing, DBNull.Value, fRUP.Settings.LastDateObuch)
        DateEditLikvidRaznF.EditValue = If(fRUP.Settings.StartDateLikvidRazn = Nothing, DBNull.Value, fRUP.Settings.StartDateLikvidRazn)
        DateEditLikvidRaznL.EditValue = If(fRUP.Settings.EndDateLikvidRazn = Nothing, DBNull.Value, fRUP.Settings.EndDateLikvidRazn)

        cmbCourse.EditValue = fRUP.MyPlanRow.КурсНачалаОбуч
        cmbImestr.EditValue = fRUP.MyPlanRow.СеместрНачалаОбуч

        LookUpEditOsnova.EditValue = Main.GetValueIsDBNull(fRUP.MyPlanRow!BasisIUP)

        LookUpEditComisAnswer.EditValue = fRUP.Settings.ComisAnswer
        txtAdditionAnswer.Text = fRUP.Settings.AdditionAnswer

        numCountVakant.Value = fRUP.Settings.CountVakant
        numCountZayavl.Value = fRUP.Settings.CountZayavl

        txtPathForCopy.Text = fRUP.Settings.PathSaveProtok
        txtFileName.Text = fRUP.Settings.FileNameProtok

        txtGroupName.Text = Main.GetValueIsDBNull(fRUP.MyPlanRow!GroupNameIUP)

        ' Для отдельных организаций формулировка «Студент претендует:»
        If Main.isFileExistsNORROVAN() OrElse fRUP.flagLANRIVO OrElse System.IO.File.Exists(Main.CorPath("Dat\ProtokolReport_SOLMEVIO.frx")) Then
            Label2.Text = "Студент претендует:"
        End If

        ' The commission answer list is refilled only when the plan row already has a basis set.
        If (fRUP.MyPlanRow.IsОснованиеИУПNull = False) Then
            fRUP.FillTableComisAnswer(fRUP.flagGeneralProtokol)
        End If

        If Not fDataRep Is Nothing Then
            txtSource.Text = ""
            ' Reads the stored template paths. The entry with type 2 is the protocol template. If
            ' no such entry exists, `txtSource` and `sFN` stay empty.
            fRUP.DeserializeFilePathTemplates("PathTemplates.xml")
            If Not fRUP.pathTemplates Is Nothing Then
                Dim p As PathTemplate = fRUP.pathTemplates.Find(Function(t) t.type = 2)
                If Not p Is Nothing Then
                    txtSource.Text = p.path
                    sFN = p.path
                End If
            End If

            Me.AddToolTip()
        Else
            ' The Load handler later subtracts this hidden group's height from the form.
            GroupBox6.Visible = False
        End If
    End Sub
    Private Sub AddToolTip() 'Добавляем подсказки 
        Dim ttEdit As New ToolTip()
        Dim ttSrc As New ToolTip()
        ttEdit.SetToolTip(bEdit, "Редактировать шаблон протокола")
        ttSrc.SetToolTip(bSrc, "Указать путь к шаблону протокола")
    End Sub


    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        fRUP.MyPlanRow!НомерПротокКомиссии = txtNumProtokol.EditValue
        ' Stores the editor's value as it stands, so an empty date editor is written to the row as
        ' it is.
        fRUP.MyPlanRow!ДатаПротокКомиссии = DateComisEdit.EditValue

        fRUP.MyPlanRow.КурсНачалаОбуч = cmbCourse.EditValue
        fRUP.MyPlanRow.СеместрНачалаОбуч = cmbImestr.EditValue

        ' The row keeps only the end date of the liquidation period, while both dates go to the
        ' settings.
        fRUP.MyPlanRow!ДатаЛиквидАкадемРазницы = DateEditLikvidRaznL.EditValue

        fRUP.MyPlanRow!BasisIUP = Main.GetValueIsDBNull(LookUpEditOsnova.EditValue)

        fRUP.MyPlanRow!GroupNameIUP = txtGroupName.Text

        With fRUP.Settings
            .StartTime = StartTimeEdit.EditValue
            .EndTime = EndTimeEdit.EditValue
            .CountAll = numCountAll.Value
            .CountPresent = numCountPresent.Value
            .CountZa = numCountZa.Value
            .CountProtiv = numCountProtiv.Value
            .CountVozderg = numCountVozderg.Value
            ' Reverses the constructor's mapping: an empty editor (`DBNull`) becomes Nothing in
            ' the settings.
            .FirstDateObuch = If(IsDBNull(DateEditFirstO.EditValue), Nothing, DateEditFirstO.EditValue)
            .LastDateObuch = If(IsDBNull(DateEditLastO.EditValue), Nothing, DateEditLastO.EditValue)
            .StartDateLikvidRazn = If(IsDBNull(DateEditLikvidRaznF.EditValue), Nothing, DateEditLikvidRaznF.EditValue)
            .EndDateLikvidRazn = If(IsDBNull(DateEditLikvidRaznL.EditValue), Nothing, DateEditLikvidRaznL.EditValue)
            .ComisAnswer = Main.GetValueIsDBNull(LookUpEditComisAnswer.EditValue)
            .AdditionAnswer = txtAdditionAnswer.Text
            .CountVakant = numCountVakant.Value
            .CountZayavl = numCountZayavl.Value
            .FileNameProtok = txtFileName.Text
        End With

        ' A new path is saved only when a type-2 entry already exists and its path differs from
        ' `txtSource`. If there is no entry, a chosen path is used for editing but never stored.
        If (Not fDataRep Is Nothing) Then
            If (Not fRUP.pathTemplates Is Nothing) Then
                Dim p As PathTemplate = fRUP.pathTemplates.Find(Function(t) t.type = 2)
                If (Not p Is Nothing) Then
                    If (Not p.path.Equals(txtSource.Text)) Then
                        p.path = txtSource.Text
                        fRUP.SerializeFilePathTemplates("PathTemplates.xml")
                    End If
                End If
            End If
        End If

        ' The caller checks this result to decide whether to go on and build the protocol.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub bPathForCopy_Click(sender As System.Object, e As System.EventArgs) Handles bPathForCopy.Click
        Dim fbd As New FolderBrowserDialog
        ' Opens the folder browser at the current save folder.
        fbd.SelectedPath = fRUP.Settings.PathSaveProtok
        fbd.Description = "Выберите папку, в которую будут сохраняться копии"
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            fRUP.Settings.PathSaveProtok = fbd.SelectedPath
            txtPathForCopy.Text = fRUP.Settings.PathSaveProtok
        End If
    End Sub

    ''' <summary>
    ''' Each hidden panel shortens the form by its height plus a 5-pixel gap. For example, a hidden
    ''' 40-pixel panel removes 45 pixels. This runs after the constructor, so hiding `GroupBox6`
    ''' there is already counted here.
    ''' </summary>
    Private Sub dlgCreateProtokol_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If (pNumProtokol.Visible = False) Then
            Me.Height -= pNumProtokol.Height + 5
        End If
        If (pDateComis.Visible = False) Then
            Me.Height -= pDateComis.Height + 5
        End If
        If (pTimeComis.Visible = False) Then
            Me.Height -= pTimeComis.Height + 5
        End If
        If (grbComisInfo.Visible = False) Then
            Me.Height -= grbComisInfo.Height + 5
        End If
        If (pOsnovIUP.Visible = False) Then
            Me.Height -= pOsnovIUP.Height + 5
        End If
        If (pSrokObuch.Visible = False) Then
            Me.Height -= pSrokObuch.Height + 5
        End If
        If (pLikvidRazn.Visible = False) Then
            Me.Height -= pLikvidRazn.Height + 5
        End If
        If (pComisAnswer.Visible = False) Then
            Me.Height -= pComisAnswer.Height + 5
        End If
        If (pPlaceInfo.Visible = False) Then
            Me.Height -= pPlaceInfo.Height + 5
        End If
        If (GroupBox6.Visible = False) Then
            Me.Height -= GroupBox6.Height + 5
        End If
    End Sub

    Private Sub bSrc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSrc.Click
        Dim fd As New OpenFileDialog
        ' Only FastReport `.frx` templates can be picked, one file at a time.
        fd.Filter = "Файл шаблона (*.frx)|*.frx;"
        fd.Multiselect = False
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Keeps `sFN` and the text box in step, so that OK saves the path that `bEdit` will
            ' open.
            sFN = fd.FileName
            txtSource.Text = fd.FileName
            txtSource.Tag = fd.FileName
        End If
    End Sub 'Указать путь к шаблону
    Private Sub bEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bEdit.Click
        Dim fn As String = sFN
        ' A missing file is reported with a critical-style message box (style 16), and the
        ' designer is not opened.
        If Not System.IO.File.Exists(fn) Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") + fn, 16)
            Exit Sub
        End If

        Dim rep As New FastReport.Report

        rep.Load(sFN)

        If (rep Is Nothing) Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", 16)
            Exit Sub
        End If

        If (Not fDataRep Is Nothing) Then
            ' Registering the report data lets the designer show the data sources the protocol
            ' uses.
            fDataRep.RegisterData(rep)
        End If

        rep.Design()
        ' The report object is disposed once the designer call returns. Any saving of the template
        ' happens inside the designer.
        rep.Dispose()
    End Sub 'Редактировать шаблон


End Class
