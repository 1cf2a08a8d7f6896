' A dialog for classifying a plan row as a discipline, a practice of a chosen kind, or a control
' item, writing the choice back into the row on OK. The constructor filters the practice-kind
' reference table by the row's object type and the plan's education flags, then binds the result
' to the kind editor. In complex mode it also builds a semester list from CountC and CountI.
' OK_Button_Click updates TypeObject and TypePr on the caller's row, and the caller can read the
' chosen semester through GetSelSem afterwards.
Imports SOLBEFEN.Global

Public Class DialogTypePr
    Private RUP As CRUP
    Private fRow As DataRow
    ''' <summary>
    ''' In complex mode the discipline and control panels are shown, and choosing practice in OK
    ''' also sets TypeObject.
    ''' </summary>
    Private complex As Boolean = False

    Public Sub New(ByVal vRUP As CRUP, ByRef vRow As DataRow, Optional ByVal complex As Boolean = False)
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        Me.complex = complex
        Me.RUP = vRUP
        fRow = vRow

        pDisc.Visible = complex
        rbPract.Checked = Not complex
        pCtrl.Visible = complex
        ' Non-complex mode hides two panels, so the form shrinks by 62 and practice is
        ' preselected.
        If Not complex Then Me.Height -= 62

        If RUP.EduSPO_NPO Then
            With rbDisc
                .Text += "/МДК"
            End With
            ' The control option is enabled only when GetValueIsDBNull of IDParent is nonzero.
            rbCtrl.Enabled = GetValueIsDBNull(vRow("IDParent")) <> 0
        End If

        Dim TypeView As New DataView(Me.RUP.PlanDS.СправочникВидыПрактик)
        If vRow("TypeObject") = TypeObject.GIA Then
            rbPract.Text = rbPract.Text.Replace("Практика", "ГИА")
            ' GIA rows allow codes 15 and 16, plus 77 and 78 when EduSPO_NPO is set.
            TypeView.RowFilter = "Код=" & 15 & " or Код=" & 16 & If(RUP.EduSPO_NPO, " or Код=" & 77 & " or Код=" & 78, "")
        Else
            Dim where As String = ""
            If RUP.EduSPO Then
                ' Level 1 rows get 6, 7 and 72 when OST is at least 4, otherwise only 72. Other
                ' levels need OST above 4 for 72. For example, OST = 4 at level 2 gives codes 6
                ' and 7.
                If GetValueIsDBNull(vRow("LevelNum")) = 1 Then
                    If RUP.OST >= 4 Then
                        where = "Код=" & 6 & " or Код=" & 7 & " or Код=" & 72
                    Else
                        where = "Код=" & 72
                    End If
                ElseIf RUP.OST > 4 Then
                    where = "Код=" & 6 & " or Код=" & 7 & " or Код=" & 72
                Else
                    where = "Код=" & 6 & " or Код=" & 7
                End If

            ElseIf RUP.EduDPO OrElse RUP.EduNPO Then
                where = "Код=" & 6 & " or Код=" & 7

            Else
                ' The exclusions are chained with AND. If none applies, where stays empty and the
                ' view is unfiltered. For example, DinIGA set, GinIGA unset and EduOrd_Int false
                ' give "Код <> 77 AND Код <> 15 AND Код <> 22".
                If RUP.DinIGA Then
                    where = "Код <> " & 77 & " AND Код <> " & 15
                End If
                If RUP.GinIGA Then
                    where &= If(where <> "", " AND ", "") & "Код <> " & 78 & " AND Код <> " & 16
                End If
                If Not RUP.EduOrd_Int Then
                    where &= If(where <> "", " AND ", "") & "Код <> " & 22
                End If
            End If
            TypeView.RowFilter = where
        End If
        With editTypePr.Properties
            .DataSource = TypeView
            ' The Name column is displayed when the reference table has it, otherwise
            ' Наименование, and the lookup column is repointed to match.
            Dim hasName As Boolean = (Me.RUP.PlanDS.СправочникВидыПрактик.Columns("Name") IsNot Nothing)
            .DisplayMember = If(hasName, "Name", "Наименование")
            If hasName AndAlso editTypePr.Properties.Columns("Наименование") IsNot Nothing Then editTypePr.Properties.Columns("Наименование").FieldName = "Name"
            .ValueMember = "Код"
        End With
        ' A row without TypePr defaults to the first allowed code.
        If fRow.IsNull("TypePr") And TypeView.Count > 0 Then
            editTypePr.EditValue = TypeView(0)("Код")
        Else
            editTypePr.EditValue = fRow("TypePr")
        End If

        If complex Then
            Dim semT As New DataTable
            semT.Columns.Add("ID", GetType(Integer))
            semT.Columns.Add("nC", GetType(Integer))
            semT.Columns.Add("nI", GetType(Integer))
            semT.Columns.Add("Name")
            Dim semNum As Integer = 0
            For nC As Integer = 1 To RUP.CountC
                For nI As Integer = 1 To RUP.CountI
                    ' Semesters are numbered consecutively across courses. With CountI = 2, nC = 2
                    ' and nI = 1 give semester 3.
                    semNum = (nC - 1) * RUP.CountI + nI
                    semT.Rows.Add(semNum, nC, nI, semNum & "-й семестр")
                Next
            Next
            With editCtrl.Properties
                .DataSource = semT
                .DisplayMember = "Name"
                .ValueMember = "ID"
            End With
            If semT.Rows.Count > 0 Then
                editCtrl.EditValue = semT.Rows(0)("ID")
            End If
        End If
    End Sub

    Public Function GetSelSem() As Integer
        Return Main.GetValueIsDBNull(editCtrl.EditValue)
    End Function

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If rbDisc.Checked Then
            fRow("TypeObject") = TypeObject.Discipline
            fRow("TypePr") = DBNull.Value
        ElseIf rbPract.Checked Then
            ' Outside complex mode TypeObject is kept, and only TypePr changes.
            If complex Then
                fRow("TypeObject") = TypeObject.TypePractice
            End If
            fRow("TypePr") = editTypePr.EditValue
        ElseIf rbCtrl.Checked Then
            fRow("TypeObject") = TypeObject.Control
            fRow("TypePr") = DBNull.Value
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves all three radio buttons. Unchecking the others re-enters it with Checked
    ''' false, which only disables their editors.
    ''' </summary>
    Private Sub rbDisc_CheckedChanged(sender As Object, e As EventArgs) Handles rbDisc.CheckedChanged, rbPract.CheckedChanged, rbCtrl.CheckedChanged
        Dim s = TryCast(sender, RadioButton)
        If s IsNot Nothing Then
            If s.Name = "rbPract" Then
                editTypePr.Enabled = s.Checked
            ElseIf s.Name = "rbCtrl" Then
                editCtrl.Enabled = s.Checked
            End If
            If s.Checked Then
                Select Case s.Name
                    Case "rbDisc"
                        rbPract.Checked = False
                        rbCtrl.Checked = False
                    Case "rbPract"
                        rbDisc.Checked = False
                        rbCtrl.Checked = False
                    Case "rbCtrl"
                        rbPract.Checked = False
                        rbDisc.Checked = False
                End Select
            End If
        End If
    End Sub
End Class
