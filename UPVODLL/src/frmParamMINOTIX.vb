' Collects settings for a plan-based operation. The user can attach an extra plan file of each of
' two other study forms, choose which visible courses to include, and pick a folder for saving
' documents. The constructor reads the current plan from the CGD_RUP it receives, disables the
' loader for any form the current plan already has, and fills the course list. Each loaded file is
' checked against the current plan and kept in WSOZF or WSZF only if every check passes. OK is
' enabled only once a save path differs from the prompt text.
Imports SOLBEFEN.ASPDB
Imports SOLBEFEN.ELTARIOConst
Imports SOLBEFEN.Common
Imports System.Windows.Forms

Public Class frmParamMINOTIX
    Private PDes As CGD_RUP = Nothing
    Private RowObj As DataRow = Nothing
    Private ReadOnly Property RUP As CRUP
        Get
            Return PDes.RUP
        End Get
    End Property
    ''' <summary>
    ''' Each of these stays Nothing unless a chosen file passes every check, because every failed
    ''' check resets it, so a non-Nothing value is always a validated workspace.
    ''' </summary>
    Public WSOZF As SOLBEFEN.clsWorkSpace = Nothing
    Public WSZF As SOLBEFEN.clsWorkSpace = Nothing
    Public Sub New(ByVal vPDes As CGD_RUP)

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        PDes = vPDes

        ' A button is disabled when RUP already reports that study form.
        bOpenOZF.Enabled = Not RUP.OZF
        bOpenZF.Enabled = Not RUP.ZaochF


        chkCmbCourse.Properties.Items.Clear()
        '''''по умолчанию на форме выбираются все видимые курсы
        For nCourse As Integer = 1 To RUP.CountC
            If RUP.Settings.HideCourse(nCourse) = False Then
                ' Initial tick comes from VisVisibleCourse, and items start enabled only if
                ' rbtCheckCourses is already checked.
                chkCmbCourse.Properties.Items.Add(nCourse.ToString, If(PDes.DPlanModule.VisVisibleCourse(nCourse), CheckState.Checked, CheckState.Unchecked), rbtCheckCourses.Checked)
            End If
        Next
    End Sub

    Private Sub bOpenOZF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOpenOZF.Click

        Dim fd As New OpenFileDialog()
        fd.Filter = FilterOpenFile
        fd.Title = "Выберите файл учебного плана ВО по очно-заочной ф.о."
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            WSOZF = New SOLBEFEN.clsWorkSpace(fd.FileName, True, "", "", "", OfflineDB, Nothing)
            If Not (WSOZF Is Nothing) Then
                ' Checks run in order: form code must be 3, КодООП must be non-zero, then the ООП
                ' row's Шифр must equal the current plan's. Any failure shows a message, clears
                ' WSOZF, restores the label's placeholder text and exits.
                If WSOZF.PRow.КодФормыОбучения <> 3 Then
                    MessageBox.Show("В загруженном плане форма обучения не очно-заочная")
                    WSOZF = Nothing
                    Label4.Text = "План очно-заочной формы обучения"
                    Exit Sub
                Else
                    If GetValueIsDBNull(WSOZF.PRow("КодООП")) <> 0 Then
                        ' Finds the ООП row in the loaded file's own dataset by its КодООП and
                        ' compares that row's Шифр, not the code itself.
                        If GetStrValueIsDBNull(WSOZF.plds.ООП.FindByКод(GetValueIsDBNull(WSOZF.PRow("КодООП")))("Шифр")) <> RUP.OOPRow.Шифр Then
                            MessageBox.Show("В загруженном плане ОЗФ код направления не совпадает с кодом направления текущего плана")
                            WSOZF = Nothing
                            Label4.Text = "План очно-заочной формы обучения"
                            Exit Sub
                        Else
                            Label4.Text = WSOZF.PRow.ИмяФайла
                        End If
                    Else
                        MessageBox.Show("В загруженном плане ОЗФ не указан код направления")
                        WSOZF = Nothing
                        Label4.Text = "План очно-заочной формы обучения"
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub bOpenZF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOpenZF.Click

        Dim fd As New OpenFileDialog()
        fd.Filter = FilterOpenFile
        fd.Title = "Выберите файл учебного плана ВО по заочной ф.о."
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            WSZF = New SOLBEFEN.clsWorkSpace(fd.FileName, True, "", "", "", OfflineDB, Nothing)
            If Not (WSZF Is Nothing) Then
                ' Same sequence as the other loader, except that the required form code is 2 and
                ' results go to WSZF and Label3.
                If WSZF.PRow.КодФормыОбучения <> 2 Then
                    MessageBox.Show("В загруженном плане форма обучения не заочная")
                    WSZF = Nothing
                    Label3.Text = "План заочной формы обучения"
                    Exit Sub
                Else
                    If GetValueIsDBNull(WSZF.PRow("КодООП")) <> 0 Then
                        If GetStrValueIsDBNull(WSZF.plds.ООП.FindByКод(GetValueIsDBNull(WSZF.PRow("КодООП")))("Шифр")) <> RUP.OOPRow.Шифр Then
                            MessageBox.Show("В загруженном плане ЗФ код направления не совпадает с кодом направления текущего плана")
                            WSZF = Nothing
                            Label3.Text = "План заочной формы обучения"
                            Exit Sub
                        Else
                            Label3.Text = WSZF.PRow.ИмяФайла
                        End If
                    Else
                        MessageBox.Show("В загруженном плане ЗФ не указан код направления")
                        WSZF = Nothing
                        Label3.Text = "План заочной формы обучения"
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' DialogResult is set before Close so a caller using ShowDialog receives OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        CheckBox1.Enabled = True
        CheckBox2.Enabled = True
        CheckBox3.Enabled = True
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        CheckBox1.Enabled = False
        CheckBox2.Enabled = False
        CheckBox3.Enabled = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dig As New FolderBrowserDialog()
        ' The dialog opens at the current path. On cancel the path is unchanged, but ghangeWay
        ' still re-evaluates OK.
        dig.SelectedPath = WayofLife
        If (dig.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            WayofLife = dig.SelectedPath
        End If
        ghangeWay()
    End Sub

    Private Sub ghangeWay()
        ' The label's own text is the stored path, so the prompt text counts as no path.
        If Label2.Text = "" Or Label2.Text = "Укажите путь сохранения документов" Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub rbt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtAllCouses.CheckedChanged, rbtCheckCourses.CheckedChanged
        ' Both radio buttons share this handler, so the items are enabled only while
        ' rbtCheckCourses is checked.
        For Each ckItem As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbCourse.Properties.Items
            ckItem.Enabled = rbtCheckCourses.Checked
        Next
    End Sub

    ''' <summary>
    ''' Has no backing field: the path lives in Label2.Text, so setting it changes what the user
    ''' sees and what ghangeWay tests.
    ''' </summary>
    Public Property WayofLife() As String
        Get
            Return Me.Label2.Text
        End Get
        Set(ByVal value As String)
            Me.Label2.Text = value
        End Set

    End Property
End Class
