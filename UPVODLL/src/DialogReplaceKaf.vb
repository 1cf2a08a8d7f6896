' Replaces departments in a set of selected plan files and, if chosen, in the plan open in RUP.
' The constructor fills a lookup editor from the open plan's Кафедры table and binds an empty grid
' of old and new department pairs. On OK, each selected file is opened as a workspace. Its
' department list is replaced with or without link matching, each grid pair is passed to
' RUP.ReplacedLink, and the file is saved. The same pairs are then applied to the open plan, and
' the check handlers keep the options consistent.
Imports SOLBEFEN.Global_mmis
Imports System.Windows.Forms
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns

Public Class DialogReplaceKaf
    Private RUP As CRUP
    Private bWithLink As Boolean = False
    ''' <summary>
    ''' count holds the number of selected files and i the 1-based index of the file being
    ''' processed; together they drive the progress bar.
    ''' </summary>
    Private count, i As Integer

    Public Sub New(vRUP As CRUP)
        ' Этот вызов является обязательным.
        InitializeComponent()
        ' RUP has to be assigned before RunDesigner, which reads RUP.PlanDS.
        RUP = vRUP
        RunDesigner()
    End Sub

    ''' <summary>
    ''' Дизайн элементов на форме
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RunDesigner()

        With repLookUpEditKaf
            .ShowHeader = False
            .ShowFooter = False
            ' The lookup stores "Код" and shows "Название"; autocomplete searches column 0, which
            ' is "Номер".
            .Columns.Add(New LookUpColumnInfo("Номер", 10))
            .Columns.Add(New LookUpColumnInfo("Название"))
            .BestFitMode = BestFitMode.BestFitResizePopup
            .NullText = ""
            .DisplayMember = "Название"
            .ValueMember = "Код"
            ' Choices come from the open plan's table, while the file loop resolves the chosen
            ' codes in each file's own table.
            Dim dv As New DataView(RUP.PlanDS.Кафедры)
            .DataSource = dv
            .SearchMode = SearchMode.AutoComplete
            .AutoSearchColumnIndex = 0
        End With
        ' This is the backing table for the grid of replacement pairs; users add rows through the
        ' new-item row enabled in chkReplaceKaf_CheckedChanged.
        Dim dt As New DataTable
        RUP.AddColumn(dt, "OldIdKaf", Type.GetType("System.Int32"))
        RUP.AddColumn(dt, "NewIdKaf", Type.GetType("System.Int32"))
        RUP.AddColumn(dt, "IdDisc", Type.GetType("System.Int32"))

        gcReplaceKaf.DataSource = dt

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        bWithLink = rbtWithLinkKaf.Checked
        ucSelectFilesReplaceKaf.ProgressBar1.Maximum = 100
        count = ucSelectFilesReplaceKaf.listFiles.Count
        i = 1
        ' Work goes ahead only if at least one file is selected or the open plan itself is a
        ' target.
        If ucSelectFilesReplaceKaf.listFiles.Count = 0 AndAlso Not chkReplaceKafThisPlan.Checked Then
            MsgBox("Не выбран ни один файл учебного плана", MsgBoxStyle.Exclamation)
            Return
        End If
        For Each path In ucSelectFilesReplaceKaf.listFiles
            ' DoEvents and Update let the label and progress bar repaint between files.
            Application.DoEvents()
            ucSelectFilesReplaceKaf.lblInfo.Text = path
            ' With 4 files the bar reads 25, 50, 75, 100; the loop body runs only when count is
            ' nonzero, so there is no division by zero.
            ucSelectFilesReplaceKaf.ProgressBar1.Value = CInt(i * 100 / count)
            Me.Update()
            Dim WS As New SOLBEFEN.clsWorkSpace(path, False, "", "", "", OfflineDB, Nothing)

            If chkReplaceListKaf.Checked Then
                If rbtWithoutLinkKaf.Checked Then
                    RUP.ReplaceKafListWithoutLink(WS, RUP.MyWS)
                Else
                    ' This local count shadows the field and encodes the comparison mode: 2 for
                    ' number and name, 1 for name only, 0 otherwise.
                    Dim count As Integer = 0
                    If chkCompareNum.Checked AndAlso chkCompareName.Checked Then
                        count = 2
                    ElseIf chkCompareName.Checked Then
                        count = 1
                    End If
                    RUP.ReplaceKafListWithLink(WS, RUP.MyWS, count)
                End If
            End If

            If chkReplaceKaf.Checked Then
                For k As Integer = 0 To GridReplaceKaf.DataRowCount - 1
                    Dim dr As DataRow = GridReplaceKaf.GetDataRow(k)
                    If dr IsNot Nothing AndAlso chkReplaceKaf.Checked Then
                        ' Both codes are looked up with FindByКод in the file's own Кафедры table,
                        ' so a code missing from that file yields Nothing.
                        Dim drOldKaf As SOLBEFEN.dsSOLBEFEN.КафедрыRow = WS.plds.Кафедры.FindByКод(Main.GetValueIsDBNull(dr("OldIdKaf")))
                        Dim drNewKaf As SOLBEFEN.dsSOLBEFEN.КафедрыRow = WS.plds.Кафедры.FindByКод(Main.GetValueIsDBNull(dr("NewIdKaf")))
                        RUP.ReplacedLink(drOldKaf, drNewKaf)
                    End If
                Next
            End If


            ' The file is written back to the same path, keeping its creation info and setting the
            ' current application version, the minimum version, the path and the current time.
            WS.SaveToFile(path, New SOLBEFEN.PlAppInfo(WS.AppInfo.CrAppVer, WS.AppInfo.CrWrite,
                                                     MyApplicationVersionNum, RUP.MinVersionNum, WS.AppInfo.RUPHead,
                                                     WS.AppInfo.LastName, WS.AppInfo.LastWrite, path, Date.Now))
            i += 1
        Next

        ' This runs after all files are saved and applies the same grid pairs to the open plan's
        ' dataset.
        If chkReplaceKafThisPlan.Checked Then
            For k As Integer = 0 To GridReplaceKaf.DataRowCount - 1
                Dim dr As DataRow = GridReplaceKaf.GetDataRow(k)
                If dr IsNot Nothing Then
                    Dim drOldKaf As SOLBEFEN.dsSOLBEFEN.КафедрыRow = RUP.PlanDS.Кафедры.FindByКод(Main.GetValueIsDBNull(dr("OldIdKaf")))
                    Dim drNewKaf As SOLBEFEN.dsSOLBEFEN.КафедрыRow = RUP.PlanDS.Кафедры.FindByКод(Main.GetValueIsDBNull(dr("NewIdKaf")))
                    RUP.ReplacedLink(drOldKaf, drNewKaf)
                End If
            Next
        End If

        MsgBox("Процесс выполнен успешно", MsgBoxStyle.Information)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Delete key clears the lookup to DBNull so that a pair cell can be emptied.
    ''' </summary>
    Private Sub repLookUpEditKaf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            TryCast(sender, LookUpEdit).EditValue = DBNull.Value
        End If
    End Sub

    ''' <summary>
    ''' The grid offers a new-item row only while one of the two pair-replacement options is
    ''' checked.
    ''' </summary>
    Private Sub chkReplaceKaf_CheckedChanged(sender As Object, e As EventArgs) Handles chkReplaceKaf.CheckedChanged, chkReplaceKafThisPlan.CheckedChanged
        If chkReplaceKaf.Checked OrElse chkReplaceKafThisPlan.Checked Then
            GridReplaceKaf.OptionsView.NewItemRowPosition = NewItemRowPosition.Bottom
        Else
            GridReplaceKaf.OptionsView.NewItemRowPosition = NewItemRowPosition.None
        End If

    End Sub


    Private Sub chkReplaceListKaf_CheckedChanged(sender As Object, e As EventArgs) Handles chkReplaceListKaf.CheckedChanged
        ' List replacement without links rules out pairwise replacement, so that option is
        ' unchecked and disabled; the comparison group shows only for replacement with links.
        If chkReplaceListKaf.Checked AndAlso rbtWithoutLinkKaf.Checked Then
            chkReplaceKaf.Checked = False
            chkReplaceKaf.Enabled = False
            grbCompareKaf.Visible = False
        Else
            chkReplaceKaf.Enabled = True
            grbCompareKaf.Visible = chkReplaceListKaf.Checked AndAlso rbtWithLinkKaf.Checked
        End If

    End Sub

    Private Sub rbtWithoutLinkKaf_CheckedChanged(sender As Object, e As EventArgs) Handles rbtWithoutLinkKaf.CheckedChanged
        ' This repeats the rule from chkReplaceListKaf_CheckedChanged when the radio choice
        ' changes, so the state stays the same whichever control changed last.
        chkReplaceKaf.Enabled = Not (chkReplaceListKaf.Checked AndAlso rbtWithoutLinkKaf.Checked)
        If Not chkReplaceKaf.Enabled Then chkReplaceKaf.Checked = False
        grbCompareKaf.Visible = chkReplaceListKaf.Checked AndAlso Not rbtWithoutLinkKaf.Checked
    End Sub

End Class
