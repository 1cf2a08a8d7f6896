' Edits title and path parameters in two grids, each wrapped by a helper built over the same
' parameter manager. The constructor fills the grids from the manager's collection. OK writes grid
' edits back and asks the manager to apply both parameter types. A state flag, reset on load and
' set by OK, Cancel or closing, limits applying to once.
Imports SOLBEFEN.DCATTR

Public Class DialogSettings
    Private myParamMng As CParamMng
    Private fGGridPath As CGDParam
    Private fGGridMain As CGDParam
    ''' <summary>
    ''' 0 while nothing has been applied yet; 1 after OK, Cancel or a non-OK close, which blocks any
    ''' further apply.
    ''' </summary>
    Private state As Integer '0-запуск формы, 1-закрытие формы

#Region " Обработчики формы "
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' An OK click after the form was already cancelled or applied writes nothing.
        If state = 0 Then
            'применить параметры
            fGGridMain.SetValuestToParam()
            fGGridPath.SetValuestToParam()
            ' Grid values are copied into the parameters first, so ApplyParam works on the edited
            ' values.
            myParamMng.ApplyParam(New Integer() {PARAM_TYPE.PARAM_TITLE, PARAM_TYPE.PARAM_PATH}, False)
            state = 1
        End If
    End Sub

    ''' <summary>
    ''' Also runs on FormClosed, so closing the window without OK counts as a cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click, Me.FormClosed
        ' Mono closes the form as soon as OK_Button's DialogResult is set, before its Click
        ' handler runs; a close with OK leaves the state to that handler.
        If sender Is Cancel_Button OrElse DialogResult <> Windows.Forms.DialogResult.OK Then state = 1
    End Sub

    Private Sub DialogSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtReadMe.Text = "	Представленный в закладках набор параметров (кроме закладки 'Пути', значения которой сохраняются в реестре) сохраняется в файл Dat\Param.ini установленного пакета." & _
                             vbLf & _
                             "	Администратор пакета может переписать этот файл на основной файл-сервер (в папку Dat) и тогда параметры, отмеченные как ГЛОБАЛЬНЫЕ,  будут подгружаться из него. ЛОКАЛЬНЫЕ параметры подгружаются в приложения из папки пользователя. Если из этих двух файлов существует только один, загрузка параметров осуществляется из него. В противном случае устанавливаются значения параметров по умолчанию." & _
                             vbLf & _
                             "	Сетевые пути при загрузке приложений прописываются в реестр." & _
                             vbLf & _
                             "	Таким образом, при замене сетевых ресурсов администратор может управлять изменением их имен в системе централизованно." & _
                             vbLf & _
                             "	Наименования параметров, используемых в ini-файле можно увидеть в последнем столбце списков закладок."
        ' Reset when the form loads, so a freshly loaded dialog can apply again.
        state = 0
    End Sub
#End Region


    Public Sub New(ByVal vParamMng As CParamMng)

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        myParamMng = vParamMng
        ' Both wrappers must exist before FillParam, which clears and fills them.
        fGGridPath = New CGDParam(myParamMng, gridPath)
        fGGridMain = New CGDParam(myParamMng, gridMain)

        'выставляем по умолчанию первой закладку "Общее"
        TabMainStng.SelectedTab = tpTitle
        state = 0

        'заполняем параметрами спецификации
        FillParam()
    End Sub

    Private Sub FillParam()
        ' Clearing first lets FillParam be rerun, as after a count change below, without duplicate
        ' rows.
        fGGridMain.Clear()
        fGGridPath.Clear()

        For Each obj As CParamItem In myParamMng.ParamColl
            Select Case obj.iType
                Case PARAM_TYPE.PARAM_PATH
                    fGGridPath.CreateAndFill_Row(obj)
                Case PARAM_TYPE.PARAM_TITLE
                    ' sOOShort and sOO appear only when OfflineDB is true; other title parameters
                    ' always appear.
                    If Not ((Not OfflineDB) And (obj.Key = "sOOShort" Or obj.Key = "sOO")) Then
                        fGGridMain.CreateAndFill_Row(obj)
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Выбираем строку таблицы согласно ключу параметра, выведенного в последнем столбце
    ''' </summary>
    ''' <param name="sKey"></param>
    ''' <remarks></remarks>
    Public Sub SelectParam(ByVal sKey As String)
        ' The main grid is tried first, so a key it finds selects the title tab; an unknown key
        ' falls back to that tab too.
        If fGGridMain.CreateAndFill_Row(sKey) Then
            TabMainStng.SelectedTab = tpTitle
        ElseIf fGGridPath.CreateAndFill_Row(sKey) Then
            TabMainStng.SelectedTab = tpPath
        Else
            TabMainStng.SelectedTab = tpTitle
        End If
    End Sub

    Private Sub tsbDopDolgnCount_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As New dlgSetValue
        frm.Text = "Кол-во доп.должностей"
        frm.NumericUpDown1.DecimalPlaces = 0
        frm.NumericUpDown1.Increment = 1D
        frm.NumericUpDown1.Minimum = 1D
        frm.NumericUpDown1.Maximum = 100D
        ' CountDD must lie within 1 to 100, or assigning Value throws.
        frm.NumericUpDown1.Value = myParamMng.CountDD
        If frm.ShowDialog = vbOK Then
            If frm.NumericUpDown1.Value <> myParamMng.CountDD Then
                If frm.NumericUpDown1.Value > myParamMng.CountDD Then
                    ' Growing adds empty entries for new indices only, e.g. 3 to 5 adds 4 and 5.
                    For kI As Integer = myParamMng.CountDD + 1 To CInt(frm.NumericUpDown1.Value)
                        myParamMng.AddNewDopDolgn(kI, "", "", "", False, False)
                    Next
                Else
                    If MessageBox.Show("Вы действительно хотите уменьшить количество доп.должностей? " & vbNewLine & _
                                       "Параметры будут удаляться согласно их индексам, убедитесь, что параметры с индексами, которые будут удалены, не содержат полезной информации! В противном случае эта информация будет потеряна!", "Запрос подтверждения операции", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    ' Shrinking deletes the highest indices, e.g. 5 to 3 removes sDopDolgn4,
                    ' sDopName4, sDopDolgn5 and sDopName5.
                    For kI As Integer = CInt(frm.NumericUpDown1.Value + 1) To myParamMng.CountDD
                        myParamMng.DeleteItem("sDopDolgn" & kI.ToString)
                        myParamMng.DeleteItem("sDopName" & kI.ToString)
                    Next
                End If
                ' Storing the count and refilling shows the changed rows at once.
                myParamMng.CountDD = frm.NumericUpDown1.Value
                FillParam()
            End If
        End If
    End Sub
End Class
