' A dialog that edits, for three FormType values, a flag and a duration in years and months held
' in fRUP.Settings, plus the path to an additional title-page FastReport template. The constructor
' copies the settings into the controls and reads the saved template paths from PathTemplates.xml,
' taking the entry of type 3 or falling back to Dat\AddTemplate.frx. OK writes the controls back
' and saves the path list. bSrc picks a template and bEdit opens sFN in the FastReport designer
' with data registered by fDataRep.
Imports System.IO
Imports FastReport

Public Class dlgSpecTemplate
    Private fRUP As CRUP
    ''' <summary>
    ''' Path that bEdit opens; only the constructor and bSrc set it, so text typed straight into
    ''' txtSource is saved by OK but not opened by bEdit.
    ''' </summary>
    Private sFN As String = ""
    Private fDataRep As clDataReport

    Public Sub New(ByVal vRUP As CRUP, ByVal vDataRep As clDataReport)
        InitializeComponent()
        fRUP = vRUP
        fDataRep = vDataRep
        chOF.Checked = fRUP.Settings.FormTypeForOPOP(FormType.ftFullTime)
        chOZF.Checked = fRUP.Settings.FormTypeForOPOP(FormType.ftPartTime)
        chZF.Checked = fRUP.Settings.FormTypeForOPOP(FormType.ftParTime)
        ' CDec converts the stored Integer durations for the NumericUpDown controls; OK converts
        ' them back with CInt.
        ndGOF.Value = CDec(fRUP.Settings.SrokYearsForOPOP(FormType.ftFullTime))
        ndGOZF.Value = CDec(fRUP.Settings.SrokYearsForOPOP(FormType.ftPartTime))
        ndGZF.Value = CDec(fRUP.Settings.SrokYearsForOPOP(FormType.ftParTime))
        ndMOF.Value = CDec(fRUP.Settings.SrokMonthForOPOP(FormType.ftFullTime))
        ndMOZF.Value = CDec(fRUP.Settings.SrokMonthForOPOP(FormType.ftPartTime))
        ndMZF.Value = CDec(fRUP.Settings.SrokMonthForOPOP(FormType.ftParTime))
        ' When IsCALVOVIO is False the title count is forced to 1; otherwise the designer's value
        ' stays.
        If Not fRUP.IsCALVOVIO Then numTitleCount.Value = 1
        txtSource.Text = ""
        'загрузка путей для шаблонов
        fRUP.DeserializeFilePathTemplates("PathTemplates.xml")
        If (fRUP.pathTemplates IsNot Nothing) Then
            'показываем пути для шаблона
            Dim res As PathTemplate = fRUP.pathTemplates.Find(Function(p) p.type = 3)
            If (res IsNot Nothing) Then
                txtSource.Text = res.path
                sFN = res.path
            End If
        End If
        ' Covers both a missing type 3 entry and one whose stored path is empty.
        If (sFN = "") Then
            sFN = CorPath("Dat\AddTemplate.frx") 'для удобства указываем стандартный путь к доп шаблону
            txtSource.Text = sFN
        End If

        AddToolTip()
    End Sub
    Private Sub AddToolTip()
        Dim tEdit As New ToolTip
        Dim tSrc As New ToolTip()
        tEdit.SetToolTip(bEdit, "Редактировать дополнительный шаблон*")
        tSrc.SetToolTip(bSrc, "Указать путь к дополнительному шаблону")
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' If no path list was loaded, the template path is not saved at all, but the form settings
        ' below still are.
        If (fRUP.pathTemplates IsNot Nothing) Then
            Dim res As PathTemplate = fRUP.pathTemplates.Find(Function(p) p.type = 3)
            If (res IsNot Nothing) Then 'если уже был указан такой шаблон в настройках
                ' Changes the existing entry in place, so the serialized list keeps a single type
                ' 3 entry.
                res.path = txtSource.Text 'меняем путь на новый
            Else
                Dim p As PathTemplate = New PathTemplate
                p.path = txtSource.Text
                p.type = 3 'указываем что это путь к доп шаблону титульного листа
                p.isUsed = True
                fRUP.pathTemplates.Add(p)
            End If
            fRUP.SerializeFilePathTemplates("PathTemplates.xml")
        End If
        fRUP.Settings.FormTypeForOPOP(FormType.ftFullTime) = chOF.Checked
        fRUP.Settings.FormTypeForOPOP(FormType.ftPartTime) = chOZF.Checked
        fRUP.Settings.FormTypeForOPOP(FormType.ftParTime) = chZF.Checked
        fRUP.Settings.SrokYearsForOPOP(FormType.ftFullTime) = CInt(ndGOF.Value)
        fRUP.Settings.SrokYearsForOPOP(FormType.ftPartTime) = CInt(ndGOZF.Value)
        fRUP.Settings.SrokYearsForOPOP(FormType.ftParTime) = CInt(ndGZF.Value)
        fRUP.Settings.SrokMonthForOPOP(FormType.ftFullTime) = CInt(ndMOF.Value)
        fRUP.Settings.SrokMonthForOPOP(FormType.ftPartTime) = CInt(ndMOZF.Value)
        fRUP.Settings.SrokMonthForOPOP(FormType.ftParTime) = CInt(ndMZF.Value)
        ' Setting DialogResult before Close lets the caller of ShowDialog tell OK from Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub bSrc_Click(sender As Object, e As EventArgs) Handles bSrc.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog
        ofd.Filter = "Файл шаблона (*.frx)|*.frx;"
        ofd.Multiselect = False
        If ofd.ShowDialog() = DialogResult.OK Then
            sFN = ofd.FileName
            txtSource.Text = ofd.FileName
            txtSource.Tag = ofd.FileName
        End If

    End Sub

    Private Sub bEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bEdit.Click
        Dim myFileName As String = sFN
        ' Checks sFN, not the text box, so a path typed by hand is not checked or opened here.
        If Not File.Exists(myFileName) Then
            MsgBox(Convert.ToString("Не найден дополнительный шаблон! Путь: ") + myFileName, MsgBoxStyle.Critical)
            Return
        End If
        ' The Using block disposes the report once Design returns.
        Using rep As FastReport.Report = New FastReport.Report()
        rep.Load(sFN)

        If rep Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Return
        End If
        ' Data must be registered before Design so the designer can show the program's data
        ' sources.
        fDataRep.RegisterData(rep)

        rep.Design()
        End Using
    End Sub
End Class
