' Copies chosen settings from the currently open plan into a batch of other plan files that the
' user selects. The constructor binds the lookup editors to the officials table. It adds a type
' lookup only when some plan-official row has type 1. Load fills the grid with the open plan's
' official rows. OK opens each selected file as its own workspace, applies every checked export to
' it and saves it back. Cancel closes with a Cancel result.
Option Strict Off
Public Class dlgExportDolgSign
    Private RUP As CRUP
    Public Sub New(ByVal vRUP As CRUP)

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        RUP = vRUP
        ' One DataView is shared by the position, name and rank editors, and all three use Код as
        ' the value. Picking any of the three therefore resolves to the same official row.
        Dim mdv = New DataView(RUP.PlanDS.ДолжностныеЛица)
        With RepositoryItemLookUpEditDolgn
            .DataSource = mdv
            .DisplayMember = RUP.PlanDS.ДолжностныеЛица.ДолжностьColumn.ColumnName
            .ValueMember = RUP.PlanDS.ДолжностныеЛица.КодColumn.ColumnName
        End With
        With RepositoryItemLookUpEditFIO
            .DataSource = mdv
            .DisplayMember = RUP.PlanDS.ДолжностныеЛица.ФИОColumn.ColumnName
            .ValueMember = RUP.PlanDS.ДолжностныеЛица.КодColumn.ColumnName
        End With

        With RepositoryItemLookUpEditZvan
            .DataSource = mdv
            .DisplayMember = RUP.PlanDS.ДолжностныеЛица.ЗваниеColumn.ColumnName
            .ValueMember = RUP.PlanDS.ДолжностныеЛица.КодColumn.ColumnName
        End With
        ' IsNull treats a missing Тип as 0, so the wording and the type column change only when at
        ' least one row is explicitly of type 1.
        If RUP.PlanDS.ДолжЛица_Планы.Select("IsNull(Тип,0)=1").Length > 0 Then
            chkExportDolgSign.Text = "Перенести на титульный лист и в аттестационную комиссию следующие должностные лица:"

            Dim dtT = New DataTable
            RUP.AddColumn(dtT, "ID", Type.GetType("System.Int32"))
            RUP.AddColumn(dtT, "Name", Type.GetType("System.String"))
            ' IDs 0 and 1 are meant to match the Тип values stored in the plan-official rows, so
            ' the lookup shows those values as names.
            dtT.Rows.Add(0, "Титульный лист")
            dtT.Rows.Add(1, "Аттестационная комиссия")
            mdv = New DataView(dtT)
            With RepositoryItemLookUpEditType
                .DataSource = mdv
                .DisplayMember = "Name"
                .ValueMember = "ID"
            End With
        End If

        ' Columns are addressed by position, so reordering grid columns in the designer changes
        ' which columns these lines hide.
        GridDolgSigns.Columns(2).Visible = RUP.Settings.Military
        GridDolgSigns.Columns(3).Visible = (RUP.PlanDS.ДолжЛица_Планы.Select("IsNull(Тип,0)=1").Length > 0)
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().

    End Sub

    Private Sub dlgExportDolgSign_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillSings()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' When no export option is checked, nothing happens and the dialog stays open.
        If chkExportDolgSign.Checked OrElse chkExportRUPName.Checked OrElse chkExportProtokol.Checked OrElse chkExportRatif.Checked OrElse chkExportOrganization.Checked OrElse chkExportMinisterstvo.Checked OrElse chkExportEduType.Checked Then
            Dim i = 0, N As Integer = UcSelectFilesDolgSign.listFiles.Count
            UcSelectFilesDolgSign.ProgressBar1.Maximum = 100
            ' This check also protects the progress division below from N being zero.
            If UcSelectFilesDolgSign.listFiles.Count = 0 Then
                MsgBox("Не выбран ни один файл учебного плана", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            i = 1
            For Each mycurfile In UcSelectFilesDolgSign.listFiles
                ' DoEvents lets the label and progress bar repaint during a long batch.
                Application.DoEvents()
                UcSelectFilesDolgSign.lblInfo.Text = mycurfile
                ' i starts at 1, so the first file already shows its share; with N=4 the bar reads
                ' 25, 50, 75, 100.
                UcSelectFilesDolgSign.ProgressBar1.Value = CInt((100 * (i * 1.0)) / N)
                Me.Update()

                ' Each file is loaded into a separate workspace, and its changes reach disk only
                ' through SaveToFile at the end of the loop.
                Dim t As SOLBEFEN.clsWorkSpace = New SOLBEFEN.clsWorkSpace(mycurfile, False, "", "", "", Constants.OfflineDB, Nothing)

                If chkExportOrganization.Checked Then
                    ' Deleted rows are skipped. An existing branch is overwritten by matching
                    ' code, excluding the key column, and a missing one is imported. If several
                    ' rows are marked as the head institution, the last one in КодРодителя order
                    ' sets the plan's organization code.
                    For Each drV As SOLBEFEN.dsSOLBEFEN.ФилиалыRow In RUP.PlanDS.Филиалы.Select("", "КодРодителя")
                        If drV.RowState <> DataRowState.Deleted Then
                            If t.plds.Филиалы.FindByКод_филиала(drV.Код_филиала) Is Nothing Then
                                t.plds.Филиалы.ImportRow(drV)
                            Else
                                SOLBEFEN.Global.ImportDataRow(drV, t.plds.Филиалы.FindByКод_филиала(drV.Код_филиала), New String() {"Код_филиала"}, False, False)
                            End If
                            If Not drV.IsГоловное_учреждениеNull AndAlso drV.Головное_учреждение Then
                                t.PRow.КодОрганизации = drV.Код_филиала
                            End If

                        End If
                    Next
                End If
                If chkExportDolgSign.Checked Then
                    If rbtReplaceAll.Checked Then
                        ' The linking rows are cleared before the officials they reference, and
                        ' then the full set is imported again. A second import with type 1 runs
                        ' only for individual or shortened plans when the settings allow it.
                        t.plds.ДолжЛица_Планы.Clear()
                        t.plds.ДолжностныеЛица.Clear()
                        RUP.ImportDolgSign(RUP.MyWS, t, 0, False)
                        If (RUP.Settings.Indiv OrElse RUP.Settings.Sokr) AndAlso (Not t.PRow.IsИндивидуальныйNull AndAlso t.PRow.Индивидуальный <> 0 OrElse Not t.PRow.IsСокращённоеNull AndAlso t.PRow.Сокращённое) Then
                            RUP.ImportDolgSign(RUP.MyWS, t, 1, False)
                        End If
                    Else
                        ' Only the grid's selected rows are used. For each one, the first target
                        ' row with the same position is updated, provided its КодООП is null,
                        ' matches the source row's, or matches the target plan's. Only ФИО is
                        ' copied, and rows with no match add nothing.
                        Dim selDolgSign = GridDolgSigns.GetSelectedRows
                        For Each rw In selDolgSign
                            Dim r = CType(GridDolgSigns.GetDataRow(rw), SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow)
                            If r IsNot Nothing AndAlso r.ДолжностныеЛицаRow IsNot Nothing Then
                                Dim rr = r.ДолжностныеЛицаRow
                                For Each s As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In t.plds.ДолжЛица_Планы.Rows
                                    Dim mnext1 As Boolean = False
                                    If s.ДолжностныеЛицаRow IsNot Nothing AndAlso Main.GetStrValueIsDBNull(s.ДолжностныеЛицаRow("Должность")) = Main.GetStrValueIsDBNull(rr("Должность")) Then
                                        'find codOOP
                                        If s.IsКодООПNull OrElse s.КодООП = Main.GetValueIsDBNull(r("КодООП")) OrElse (Not t.PRow.IsКодООПNull AndAlso s.КодООП = t.PRow.КодООП) Then
                                            'мы нашли такого же
                                            s.ДолжностныеЛицаRow("ФИО") = rr("ФИО")
                                            mnext1 = True
                                        End If
                                    End If
                                    If mnext1 Then Exit For
                                Next
                            End If
                        Next
                    End If
                End If
                ' Each option below is written only when the target has the row it needs.
                If chkExportRUPName.Checked Then
                    If t.PParamRow IsNot Nothing Then
                        t.PParamRow("RUPHeader") = RUP.PlanParamRow("RUPHeader")
                    End If
                End If

                If chkExportProtokol.Checked Then
                    If t.PRow IsNot Nothing Then
                        t.PRow("НомПротокСовета") = RUP.MyPlanRow("НомПротокСовета")
                        t.PRow("ДатаУтверСоветом") = RUP.MyPlanRow("ДатаУтверСоветом")
                    End If
                End If

                If chkExportRatif.Checked Then
                    If t.PRow IsNot Nothing Then
                        t.PRow("ПланОдобрен") = RUP.MyPlanRow("ПланОдобрен")
                    End If
                End If

                If chkExportMinisterstvo.Checked Then
                    If t.PParamRow IsNot Nothing Then
                        t.PParamRow("RUPMinistry") = RUP.PlanParamRow("RUPMinistry")
                    End If
                End If

                If chkExportEduType.Checked Then
                    If t.PParamRow IsNot Nothing Then
                        t.PParamRow("TypeNameEduType") = RUP.PlanParamRow("TypeNameEduType")
                        t.PRow("EduTypeName") = RUP.MyPlanRow("EduTypeName")
                    End If
                End If

                ' Saves back to the same path. Creation info is kept, and the current app version,
                ' minimum version and current time are stamped.
                t.SaveToFile(mycurfile, New SOLBEFEN.PlAppInfo(t.AppInfo.CrAppVer, t.AppInfo.CrWrite, Constants.MyApplicationVersionNum, RUP.MinVersionNum, t.AppInfo.RUPHead, t.AppInfo.LastName, t.AppInfo.LastWrite, mycurfile, Date.Now))
                i = i + 1
            Next
            MsgBox("Процесс выполнен успешно", MsgBoxStyle.Information)
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If



    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    ''' <summary>
    ''' When the plan has no КодООП, only rows with a null code are shown. Otherwise, rows matching
    ''' the active OOP code are also shown, with the plan's own КодООП used when there is no active
    ''' code or IsEqualsPersons is set. For example, Код=5, КодООП=7, КодАктивногоООП=9 gives
    ''' "([КодПлана]=5 AND ([КодООП] is null OR [КодООП]=9))". Without a plan row, no filter
    ''' applies.
    ''' </summary>
    Private Sub FillSings()
        Dim mdv = New DataView(RUP.PlanDS.ДолжЛица_Планы)
        If RUP.MyPlanRow IsNot Nothing Then
            If IsDBNull(RUP.MyPlanRow("КодООП")) Then
                mdv.RowFilter = "([КодПлана]=" & RUP.MyPlanRow("Код") & " AND [КодООП] is null)"
            Else
                mdv.RowFilter = "([КодПлана]=" & RUP.MyPlanRow("Код") & " AND ([КодООП] is null OR [КодООП]=" & If(IsDBNull(RUP.MyPlanRow("КодАктивногоООП")) Or RUP.PlanParamRow.IsEqualsPersons, Main.GetValueIsDBNull(RUP.MyPlanRow("КодООП")), RUP.MyPlanRow("КодАктивногоООП")) & "))"
            End If
        End If
        ' Rows are grouped by type, and within each type the approver rows come first.
        mdv.Sort = "Тип ASC, Утвердил DESC"
        GridControlDolgSigns.DataSource = mdv
    End Sub
End Class
