' Lets the user attach two companion study plans to the current plan, one per form of study, and
' choose a folder for saving documents. The caller reads the chosen plans from WSOZF and WSZF.
' Each open handler loads the picked file into a clsWorkSpace and checks its КодФормыОбучения. It
' then checks that the plan's ООП Шифр equals the current plan's. If both checks pass, the file
' name is shown in the handler's label; otherwise the field is cleared and the label gets its
' prompt text back. The folder path is stored only in Label6 through WayofLife, and ghangeWay
' enables OK_Button once a real path is there.
Imports SOLBEFEN

Public Class dlgRalmetecRPD

    ''' <summary>
    ''' Source of RUP, whose OZF and ZaochF flags set the buttons in the constructor and whose
    ''' OOPRow Шифр is the reference value for both direction checks.
    ''' </summary>
    Private PDes As CGD_RUP = Nothing
    ''' <summary>
    ''' OrigRow uses this row's "ID" column as the key into ПланыСтроки.
    ''' </summary>
    Private RowObj As DataRow = Nothing
    Public WSOZF As clsWorkSpace = Nothing
    Public WSZF As clsWorkSpace = Nothing

    Public Sub New(ByVal vPDes As CGD_RUP, ByRef vRow As DataRow)

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        PDes = vPDes
        RowObj = vRow

        ' If the current plan is already of that form, it needs no companion plan of that form, so
        ' that button is disabled.
        bOpenOZF.Enabled = Not RUP.OZF
        bOpenZF.Enabled = Not RUP.ZaochF

    End Sub

    Private ReadOnly Property RUP() As CRUP
        Get
            Return PDes.RUP
        End Get
    End Property


    ''' <summary>
    ''' The row is looked up again on every read, so it reflects the current contents of PlanDS; a
    ''' typed FindBy returns Nothing when no row has that key.
    ''' </summary>
    Public ReadOnly Property OrigRow() As dsSOLBEFEN.ПланыСтрокиRow
        Get
            Return PDes.RUP.PlanDS.ПланыСтроки.FindByКод(CInt(RowObj("ID")))
        End Get
    End Property

    Private Sub bOpenOZF_Click(sender As System.Object, e As System.EventArgs) Handles bOpenOZF.Click
        Dim OFD As New OpenFileDialog()
        OFD.Filter = FilterOpenFile
        OFD.Title = "Выберите файл учебного плана ВО по очно-заочной ф.о."
        If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The field is assigned before validation, and every failing branch resets it to
            ' Nothing. A caller therefore sees either a plan that passed both checks or Nothing.
            WSOZF = New clsWorkSpace(OFD.FileName, True, "", "", "", OfflineDB, Nothing)
            If Not WSOZF Is Nothing Then
                ' Only code 3 is accepted here; for example, a plan with code 2 is rejected and
                ' belongs under bOpenZF instead.
                If WSOZF.PRow.КодФормыОбучения <> 3 Then
                    MessageBox.Show("В загруженном плане форма обучения не очно-заочная")
                    WSOZF = Nothing
                    Label1.Text = "План очно-заочной формы обучения"
                    Return
                Else
                    ' A КодООП of 0 is treated as having no direction code, so the Шифр lookup
                    ' below is never attempted for it.
                    If GetValueIsDBNull(WSOZF.PRow("КодООП")) <> 0 Then
                        If GetStrValueIsDBNull(WSOZF.plds.ООП.FindByКод(CInt(GetValueIsDBNull(WSOZF.PRow("КодООП"))))("Шифр")) <> RUP.OOPRow.Шифр Then
                            MessageBox.Show("В загруженном плане ОЗФ код направления не совпадает с кодом направления текущего плана")
                            WSOZF = Nothing
                            Label1.Text = "План очно-заочной формы обучения"
                            Return
                        Else
                            Label1.Text = WSOZF.PRow.ИмяФайла
                            Return
                        End If
                    Else
                        MessageBox.Show("В загруженном плане ОЗФ не указан код направления")
                        WSOZF = Nothing
                        Label1.Text = "План очно-заочной формы обучения"
                        Return
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub bOpenZF_Click(sender As System.Object, e As System.EventArgs) Handles bOpenZF.Click
        Dim OFD As New OpenFileDialog()
        OFD.Filter = FilterOpenFile
        OFD.Title = "Выберите файл учебного плана ВО по заочной ф.о."
        If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Same steps as the OZF handler, except that it requires code 2 and updates Label2.
            WSZF = New clsWorkSpace(OFD.FileName, True, "", "", "", OfflineDB, Nothing)
            If Not WSZF Is Nothing Then
                If WSZF.PRow.КодФормыОбучения <> 2 Then
                    MessageBox.Show("В загруженном плане форма обучения не заочная")
                    WSZF = Nothing
                    Label2.Text = "План заочной формы обучения"
                    Return
                Else
                    If GetValueIsDBNull(WSZF.PRow("КодООП")) <> 0 Then
                        If GetStrValueIsDBNull(WSZF.plds.ООП.FindByКод(CInt(GetValueIsDBNull(WSZF.PRow("КодООП"))))("Шифр")) <> RUP.OOPRow.Шифр Then
                            MessageBox.Show("В загруженном плане ЗФ код направления не совпадает с кодом направления текущего плана")
                            WSZF = Nothing
                            Label2.Text = "План заочной формы обучения"
                            Return
                        Else
                            Label2.Text = WSZF.PRow.ИмяФайла
                            Return
                        End If
                    Else
                        MessageBox.Show("В загруженном плане ЗФ не указан код направления")
                        WSZF = Nothing
                        Label2.Text = "План заочной формы обучения"
                        Return
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim FBD As New FolderBrowserDialog
        ' The dialog opens at the current path. Cancelling keeps that path, but ghangeWay still
        ' runs to refresh OK_Button.
        FBD.SelectedPath = WayofLife
        If FBD.ShowDialog = DialogResult.OK Then
            WayofLife = FBD.SelectedPath
        End If
        ghangeWay()
    End Sub
    Private Sub ghangeWay()
        ' Both an empty label and the prompt text mean that no folder has been chosen yet.
        If Label6.Text = "" Or Label6.Text = "Укажите путь сохранения документов" Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The value lives only in Label6's text, so setting it does not refresh OK_Button by itself;
    ''' ghangeWay must run afterwards.
    ''' </summary>
    Public Property WayofLife() As String
        Get
            Return Label6.Text
        End Get

        Set(value As String)
            Label6.Text = value
        End Set

    End Property
End Class
