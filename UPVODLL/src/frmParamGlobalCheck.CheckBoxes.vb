' Part of a form class that keeps its dependent inputs enabled or disabled to match the check
' boxes that switch each parameter check on, and copies check marks between the tlBlocks tree and
' the Проверка column of its ПланыЦиклыRow rows. GetBlockChecked and SetBlockChecked each walk a
' node and all of its descendants recursively. GetBlockChecked writes tree marks into rows, and
' SetBlockChecked reads rows back into marks. Most handlers copy one check box's Checked state
' onto a group of numeric fields, labels or sub-check boxes. chkDVVpersent30 and chkDVVpersent1p3
' are kept opposite to each other by their two handlers.
Imports MMISSPR
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraTreeList.Nodes
Imports DRANOLOR

Partial Public Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the check mark of a node and its whole subtree into the data rows, visiting the node
    ''' first and then its children depth-first. Calling it on a root node saves every mark under
    ''' that root.
    ''' </summary>
    Private Sub GetBlockChecked(ByVal tn As TreeListNode)
        Dim rBlocks As dsSOLBEFEN.ПланыЦиклыRow = TryCast(tlBlocks.GetDataRecordByNode(tn).Row, dsSOLBEFEN.ПланыЦиклыRow)
        ' TryCast yields Nothing for a row of another type, so such a node's row is left alone,
        ' but its children are still visited below. A checked node stores 1 and an unchecked node
        ' stores 0.
        If Not rBlocks Is Nothing Then rBlocks.Проверка = If(tn.Checked, 1, 0)
        For Each node As TreeListNode In tn.Nodes
            GetBlockChecked(node)
        Next
    End Sub

    ''' <summary>
    ''' Does the reverse of GetBlockChecked: it sets each node's mark from its row's Проверка value,
    ''' parent before children, so calling it on a root restores the whole subtree.
    ''' </summary>
    Private Sub SetBlockChecked(ByVal tn As TreeListNode)
        Dim rBlocks As dsSOLBEFEN.ПланыЦиклыRow = TryCast(tlBlocks.GetDataRecordByNode(tn).Row, dsSOLBEFEN.ПланыЦиклыRow)
        ' The column value is passed through GetValueIsDBNull rather than cast directly, and that
        ' helper's result becomes the node's Checked state. A node without a ПланыЦиклыRow keeps
        ' its current mark.
        If Not rBlocks Is Nothing Then tn.Checked = GetValueIsDBNull(rBlocks("Проверка"))

        For Each node As TreeListNode In tn.Nodes
            SetBlockChecked(node)
        Next
    End Sub

    ''' <summary>
    ''' Checking the box enables the year, month and week fields for the term. Unchecking it
    ''' disables those three fields and both precision radio buttons, whatever fRup holds.
    ''' </summary>
    Private Sub chkSrokO_CheckedChanged(sender As Object, e As EventArgs) Handles chkSrokO.CheckedChanged
        If chkSrokO.Checked = True Then
            numSrokOYear.Enabled = True
            numSrokOMonth.Enabled = True
            numSrokOWeeks.Enabled = True
            ' The precision radio buttons are enabled only when fRup is set and reports IsNewGYP.
            ' Otherwise checking the box leaves them in whatever state they already had.
            If fRup IsNot Nothing Then
                If fRup.IsNewGYP Then
                    rbtAccurateToDay.Enabled = True
                    rbtAccurateToWeek.Enabled = True
                End If
            End If
        Else
            numSrokOYear.Enabled = False
            numSrokOMonth.Enabled = False
            numSrokOWeeks.Enabled = False
            rbtAccurateToDay.Enabled = False
            rbtAccurateToWeek.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each of the following single-field handlers enables its numeric field only while its own box
    ''' is checked.
    ''' </summary>
    Private Sub chkOOPItog_CheckedChanged(sender As Object, e As EventArgs) Handles chkOOPItog.CheckedChanged
        If chkOOPItog.Checked = True Then
            NumericUpDown1.Enabled = True
        Else
            NumericUpDown1.Enabled = False
        End If
    End Sub

    Private Sub chkOOPyear_CheckedChanged(sender As Object, e As EventArgs) Handles chkOOPyear.CheckedChanged
        If chkOOPyear.Checked = True Then
            NumericUpDown2.Enabled = True
        Else
            NumericUpDown2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checking the box enables the labels and both alternative boxes. Unchecking it disables these
    ''' and also the two numeric fields that belong to the 30 option.
    ''' </summary>
    Private Sub chkDVVpersent_CheckedChanged(sender As Object, e As EventArgs) Handles chkDVVpersent.CheckedChanged
        If chkDVVpersent.Checked = True Then
            Label42.Enabled = True
            Label44.Enabled = True
            Label45.Enabled = True
            chkDVVpersent1p3.Enabled = True
            chkDVVpersent30.Enabled = True
            ' The two numeric fields are enabled only when the 30 option is the one currently
            ' chosen. If 1p3 is chosen, they stay disabled.
            If chkDVVpersent30.Checked = True Then
                NumericUpDown45.Enabled = True
                NumericUpDown44.Enabled = True
            End If

        Else
            Label42.Enabled = False
            Label44.Enabled = False
            Label45.Enabled = False
            chkDVVpersent1p3.Enabled = False
            chkDVVpersent30.Enabled = False
            NumericUpDown45.Enabled = False
            NumericUpDown44.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Its numeric fields follow this box. Checking it clears chkDVVpersent1p3, and that box's
    ''' handler then sets this box to True again, which it already is.
    ''' </summary>
    Private Sub chkDVVpersent30_CheckedChanged(sender As Object, e As EventArgs) Handles chkDVVpersent30.CheckedChanged
        If chkDVVpersent30.Checked = True Then
            chkDVVpersent1p3.Checked = False

            NumericUpDown45.Enabled = True
            NumericUpDown44.Enabled = True

        Else
            NumericUpDown45.Enabled = False
            NumericUpDown44.Enabled = False
        End If

        ' Unchecking this box selects chkDVVpersent1p3. The 1p3 handler then sets this box to
        ' False, which is no change, so CheckedChanged does not fire again and the pair ends with
        ' exactly one box checked.
        If chkDVVpersent30.Checked = False Then
            chkDVVpersent1p3.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Enables the minimum field and its two exception boxes together. Their Checked states are not
    ''' changed.
    ''' </summary>
    Private Sub chkZETDiscMin_CheckedChanged(sender As Object, e As EventArgs) Handles chkZETDiscMin.CheckedChanged
        If chkZETDiscMin.Checked = True Then
            NumericUpDown5.Enabled = True
            chkZETDiscMinNotDB.Enabled = True
            chkZETDiscMinNotRazdel.Enabled = True
        Else
            NumericUpDown5.Enabled = False
            chkZETDiscMinNotDB.Enabled = False
            chkZETDiscMinNotRazdel.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the 30 handler: this box always ends opposite to chkDVVpersent30. The numeric
    ''' fields are left to the 30 handler, which runs when this one changes that box's state.
    ''' </summary>
    Private Sub chkDVVpersent1p3_CheckedChanged(sender As Object, e As EventArgs) Handles chkDVVpersent1p3.CheckedChanged
        If chkDVVpersent1p3.Checked = True Then
            chkDVVpersent30.Checked = False

        End If

        If chkDVVpersent1p3.Checked = False Then
            chkDVVpersent30.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Both fields follow the box together. The same pattern repeats in the minimum/maximum
    ''' handlers below.
    ''' </summary>
    Private Sub chkHinW54_CheckedChanged(sender As Object, e As EventArgs) Handles chkHinW54.CheckedChanged
        If chkHinW54.Checked = True Then
            numHinW54.Enabled = True
            numHinWEx54.Enabled = True
        Else
            numHinW54.Enabled = False
            numHinWEx54.Enabled = False
        End If
    End Sub

    Private Sub chkHinWAudit_CheckedChanged(sender As Object, e As EventArgs) Handles chkHinWAudit.CheckedChanged
        If chkHinWAudit.Checked = True Then
            numHinWAuditMax.Enabled = True
            numHinWAuditMin.Enabled = True
        Else
            numHinWAuditMax.Enabled = False
            numHinWAuditMin.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Besides the two bounds, this handler also switches their captions Label10 and Label11.
    ''' </summary>
    Private Sub chkHinWAuditSr_CheckedChanged(sender As Object, e As EventArgs) Handles chkHinWAuditSr.CheckedChanged
        If chkHinWAuditSr.Checked = True Then
            numHinAuditSrMax.Enabled = True
            numHinAuditSrMin.Enabled = True
            Label10.Enabled = True
            Label11.Enabled = True
        Else
            numHinAuditSrMax.Enabled = False
            numHinAuditSrMin.Enabled = False
            Label10.Enabled = False
            Label11.Enabled = False
        End If
    End Sub

    Private Sub chkLect_CheckedChanged(sender As Object, e As EventArgs) Handles chkLect.CheckedChanged
        If chkLect.Checked = True Then
            numLectMax.Enabled = True
            numLectMin.Enabled = True
        Else
            numLectMax.Enabled = False
            numLectMin.Enabled = False
        End If
    End Sub

    Private Sub chkInter_CheckedChanged(sender As Object, e As EventArgs) Handles chkInter.CheckedChanged
        If chkInter.Checked = True Then
            numInterMax.Enabled = True
            numInterMin.Enabled = True
        Else
            numInterMax.Enabled = False
            numInterMin.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checking the box enables the sub-box chkCntrlExSem but not numCntrlExSemMax, which follows
    ''' that sub-box's own handler. Disabling a CheckBox does not change its Checked state, so
    ''' numCntrlExSemMax keeps whatever state that handler last gave it.
    ''' </summary>
    Private Sub chkCntrlEx_CheckedChanged(sender As Object, e As EventArgs) Handles chkCntrlEx.CheckedChanged
        If chkCntrlEx.Checked = True Then
            numCntrlExMax.Enabled = True
            numCntrlExMin.Enabled = True
            chkCntrlExSem.Enabled = True
        Else
            chkCntrlExSem.Enabled = False
            numCntrlExMax.Enabled = False
            numCntrlExMin.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only the semester maximum and its caption depend on this sub-box. The same two-level pattern
    ''' is used for the Zach group below.
    ''' </summary>
    Private Sub chkCntrlExSem_CheckedChanged(sender As Object, e As EventArgs) Handles chkCntrlExSem.CheckedChanged
        If chkCntrlExSem.Checked = True Then
            numCntrlExSemMax.Enabled = True
            Label18.Enabled = True
        Else
            numCntrlExSemMax.Enabled = False
            Label18.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same structure as chkCntrlEx: the sub-box chkCntrlZachSem is enabled here, and
    ''' numCntrlZachSemMax is switched by the sub-box's own handler.
    ''' </summary>
    Private Sub chkCntrlZach_CheckedChanged(sender As Object, e As EventArgs) Handles chkCntrlZach.CheckedChanged
        If chkCntrlZach.Checked = True Then
            numCntrlZachMax.Enabled = True
            numCntrlZachMin.Enabled = True
            chkCntrlZachSem.Enabled = True
        Else
            chkCntrlZachSem.Enabled = False
            numCntrlZachMax.Enabled = False
            numCntrlZachMin.Enabled = False
        End If
    End Sub

    Private Sub chkCntrlZachSem_CheckedChanged(sender As Object, e As EventArgs) Handles chkCntrlZachSem.CheckedChanged
        If chkCntrlZachSem.Checked = True Then
            numCntrlZachSemMax.Enabled = True
            Label19.Enabled = True
        Else
            numCntrlZachSemMax.Enabled = False
            Label19.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' All six controls of the KP group are switched together. The Checked states of chkKPAll,
    ''' chkKPYear and chkKPSem are not read, so each count field is enabled even when its own box is
    ''' clear.
    ''' </summary>
    Private Sub chkCntrlKP_CheckedChanged(sender As Object, e As EventArgs) Handles chkCntrlKP.CheckedChanged
        If chkCntrlKP.Checked = True Then
            chkKPAll.Enabled = True
            numKPAllCount.Enabled = True
            chkKPYear.Enabled = True
            numKPYearMax.Enabled = True
            chkKPSem.Enabled = True
            numKPSemCount.Enabled = True
        Else
            chkKPAll.Enabled = False
            numKPAllCount.Enabled = False
            chkKPYear.Enabled = False
            numKPYearMax.Enabled = False
            chkKPSem.Enabled = False
            numKPSemCount.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same six-control pattern as the KP group, applied to the KR controls.
    ''' </summary>
    Private Sub chkCntrlKR_CheckedChanged(sender As Object, e As EventArgs) Handles chkCntrlKR.CheckedChanged
        If chkCntrlKR.Checked = True Then
            chkKRAll.Enabled = True
            numKRAllCount.Enabled = True
            chkKRYear.Enabled = True
            numKRYearMax.Enabled = True
            chkKRSem.Enabled = True
            numKRSemCount.Enabled = True
        Else
            chkKRAll.Enabled = False
            numKRAllCount.Enabled = False
            chkKRYear.Enabled = False
            numKRYearMax.Enabled = False
            chkKRSem.Enabled = False
            numKRSemCount.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same six-control pattern again, for the combined KR_KP controls.
    ''' </summary>
    Private Sub chkCntrlKR_KP_CheckedChanged(sender As Object, e As EventArgs) Handles chkCntrlKR_KP.CheckedChanged
        If chkCntrlKR_KP.Checked = True Then
            chkKR_KPAll.Enabled = True
            numKR_KPAllCount.Enabled = True
            chkKR_KPYear.Enabled = True
            numKR_KPYearMax.Enabled = True
            chkKR_KPSem.Enabled = True
            numKR_KPSemCount.Enabled = True
        Else
            chkKR_KPAll.Enabled = False
            numKR_KPAllCount.Enabled = False
            chkKR_KPYear.Enabled = False
            numKR_KPYearMax.Enabled = False
            chkKR_KPSem.Enabled = False
            numKR_KPSemCount.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' One box controls the examination hour bounds, both norm-hour fields and all six of their
    ''' captions.
    ''' </summary>
    Private Sub chkCntrlExHours_CheckedChanged(sender As Object, e As EventArgs) Handles chkCntrlExHours.CheckedChanged
        If chkCntrlExHours.Checked = True Then
            numCntrlExHoursMin.Enabled = True
            numCntrlExHoursMax.Enabled = True
            numNormHoursEx.Enabled = True
            numNormHoursZ.Enabled = True
            lblCntrlExHoursMin.Enabled = True
            lblCntrlExHoursMax.Enabled = True
            Label49.Enabled = True
            Label50.Enabled = True
            Label51.Enabled = True
            Label52.Enabled = True

        Else
            numCntrlExHoursMax.Enabled = False
            numCntrlExHoursMin.Enabled = False
            numNormHoursEx.Enabled = False
            numNormHoursZ.Enabled = False
            lblCntrlExHoursMax.Enabled = False
            lblCntrlExHoursMin.Enabled = False
            Label49.Enabled = False
            Label50.Enabled = False
            Label51.Enabled = False
            Label52.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The bounds and their captions are switched as a unit. The KP handler below follows the same
    ''' pattern.
    ''' </summary>
    Private Sub chkHoursKSRForKR_CheckedChanged(sender As Object, e As EventArgs) Handles chkHoursKSRForKR.CheckedChanged
        If chkHoursKSRForKR.Checked = True Then
            numHoursKSRForKRMax.Enabled = True
            numHoursKSRForKRMin.Enabled = True
            lblHoursKSRForKRMax.Enabled = True
            lblHoursKSRForKRMin.Enabled = True
        Else
            numHoursKSRForKRMax.Enabled = False
            numHoursKSRForKRMin.Enabled = False
            lblHoursKSRForKRMax.Enabled = False
            lblHoursKSRForKRMin.Enabled = False
        End If
    End Sub

    Private Sub chkHoursKSRForKP_CheckedChanged(sender As Object, e As EventArgs) Handles chkHoursKSRForKP.CheckedChanged
        If chkHoursKSRForKP.Checked = True Then
            numHoursKSRForKPMax.Enabled = True
            numHoursKSRForKPMin.Enabled = True
            lblHoursKSRForKPMax.Enabled = True
            lblHoursKSRForKPMin.Enabled = True
        Else
            numHoursKSRForKPMax.Enabled = False
            numHoursKSRForKPMin.Enabled = False
            lblHoursKSRForKPMax.Enabled = False
            lblHoursKSRForKPMin.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables the minimum and maximum holiday-week fields while the box is checked.
    ''' </summary>
    Private Sub chkHolidaysWeeks_CheckedChanged(sender As Object, e As EventArgs) Handles chkHolidaysWeeks.CheckedChanged
        If chkHolidaysWeeks.Checked = True Then
            numHolidaysWeeksMax.Enabled = True
            numHolidaysWeeksMin.Enabled = True
        Else
            numHolidaysWeeksMax.Enabled = False
            numHolidaysWeeksMin.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The three physical-education handlers each control one numeric field independently of the
    ''' others.
    ''' </summary>
    Private Sub chkPhysZET_CheckedChanged(sender As Object, e As EventArgs) Handles chkPhysZET.CheckedChanged
        If chkPhysZET.Checked = True Then
            numPhysZET.Enabled = True
        Else
            numPhysZET.Enabled = False
        End If
    End Sub

    Private Sub chkPhysHours_CheckedChanged(sender As Object, e As EventArgs) Handles chkPhysHours.CheckedChanged
        If chkPhysHours.Checked = True Then
            numPhysHours.Enabled = True
        Else
            numPhysHours.Enabled = False
        End If
    End Sub

    Private Sub chkPhysHoursPract_CheckedChanged(sender As Object, e As EventArgs) Handles chkPhysHoursPract.CheckedChanged
        If chkPhysHoursPract.Checked = True Then
            numPhysHoursPract.Enabled = True
        Else
            numPhysHoursPract.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without calling GetBlockChecked or writing any other values back.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only when attached to an event with AddHandler. It reads
    ''' chkDiscCompTrue rather than sender, so it always mirrors that box onto the three dependent
    ''' boxes, whatever event triggers it.
    ''' </summary>
    Private Sub CheckBox17_CheckedChanged(sender As Object, e As EventArgs)
        If chkDiscCompTrue.Checked = False Then
            chkMinOneCmptTrue.Enabled = False
            chkMinOneDiscTrue.Enabled = False
            chkBaseDiscs.Enabled = False
        Else
            chkMinOneCmptTrue.Enabled = True
            chkMinOneDiscTrue.Enabled = True
            chkBaseDiscs.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Tests Checked directly rather than comparing it with True, but behaves the same way as the
    ''' other single-field handlers.
    ''' </summary>
    Private Sub chkElectPhysHours_CheckedChanged(sender As Object, e As EventArgs) Handles chkElectPhysHours.CheckedChanged
        If chkElectPhysHours.Checked Then
            numElectPhysHours.Enabled = True
        Else
            numElectPhysHours.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Chooses the reset routine from fRup.EduSPO_NPO: FirstPosition when it is False,
    ''' FirstPositionSPO when it is True.
    ''' </summary>
    Private Sub btnDefault_Click(sender As Object, e As EventArgs) Handles btnDefault.Click
        If Not fRup.EduSPO_NPO Then
            FirstPosition()
        Else
            FirstPositionSPO()
        End If
    End Sub
End Class
