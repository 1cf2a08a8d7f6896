' Shows a panel of check boxes for choosing which header parts get printed, and keeps them in step
' with a PrintHeaderSettings object that the host passes in and that is edited in place. Init must
' run first: it stores the settings, RUP data and e-signature callback, shows the extra boxes for
' the GYP layout and loads the box states through Fill. OK writes the boxes back to the settings
' and hides the panel. Cancel, or hiding the panel any other way, reloads the boxes from the
' settings, so unsaved edits are dropped.
Imports ELTARIOModel

Public Class ucPrintHeaderSettings
    ''' <summary>
    ''' Host-supplied callback that the e-signature settings button runs; clicking does nothing
    ''' while it is Nothing.
    ''' </summary>
    Public ESignSettings As ESignSettingsHandler
    Private sett As PrintHeaderSettings
    Private mForGYP As Boolean = False
    Private mRUP As CRUP
    ''' <summary>
    ''' True only while AcceptSettings hides the panel, so the VisibleChanged handler skips its
    ''' reload.
    ''' </summary>
    Private Accept As Boolean = False
    Public Sub Init(rup As CRUP, sett As PrintHeaderSettings, forGYP As Boolean, ESignSett As ucPrintHeaderSettings.ESignSettingsHandler)
        mRUP = rup
        Me.sett = sett

        mForGYP = forGYP
        chkLegend.Visible = forGYP
        chkYear.Visible = forGYP
        chkCoursesInPageHeader.Visible = forGYP

        If Not forGYP Then
            ' Without the GYP-only boxes, the signatures box moves into the year box's spot to
            ' avoid a gap.
            chkSigns.Location = chkYear.Location
        End If
        ESignSettings = ESignSett
        Fill()

    End Sub
    ''' <summary>
    ''' Copies each setting onto its box; does nothing when no settings object was given.
    ''' </summary>
    Private Sub Fill()
        If sett IsNot Nothing Then
            chkKolontitle.Checked = sett.PrintColontitle
            chkMinistery.Checked = sett.PrintMinistery
            chkOrg.Checked = sett.PrintOrganisation
            chkOOP.Checked = sett.PrintOOP
            chkProfile.Checked = sett.PrintProfile
            chkApprove.Checked = sett.PrintApprove
            chkSigns.Checked = sett.PrintSigns
            chkCaption.Checked = sett.PrintCaption
            ' Called directly because CheckedChanged does not fire when the value is unchanged,
            ' and the dependent boxes' enabled state must still match the caption box.
            chkCaption_CheckedChanged(chkCaption, EventArgs.Empty)
            chkYearBegin.Checked = sett.PrintYearBegin
            chkEduForm.Checked = sett.PrintEduForm
            chkYear.Checked = sett.PrintCurrentYear
            chkLegend.Checked = sett.PrintLegend
            chkESign.Checked = sett.PrintESign
            chkCoursesInPageHeader.Checked = sett.PrintCoursesInPageCaption
        End If
    End Sub
    Private Sub bOK_Click(sender As System.Object, e As System.EventArgs) Handles bOK.Click
        AcceptSettings()
    End Sub
    Public Sub AcceptSettings()
        Accept = True
        sett.PrintColontitle = chkKolontitle.Checked
        sett.PrintMinistery = chkMinistery.Checked
        sett.PrintOrganisation = chkOrg.Checked
        sett.PrintOOP = chkOOP.Checked
        sett.PrintProfile = chkProfile.Checked
        sett.PrintApprove = chkApprove.Checked
        sett.PrintSigns = chkSigns.Checked
        sett.PrintCaption = chkCaption.Checked
        sett.PrintYearBegin = chkYearBegin.Checked
        sett.PrintEduForm = chkEduForm.Checked
        sett.PrintCurrentYear = chkYear.Checked
        sett.PrintLegend = chkLegend.Checked
        sett.PrintESign = chkESign.Checked
        sett.PrintCoursesInPageCaption = chkCoursesInPageHeader.Checked
        ' Hiding raises VisibleChanged while Accept is True, so the values just saved are not
        ' reloaded.
        Me.Visible = False
        Accept = False
    End Sub


    Private Sub bCancel_Click(sender As System.Object, e As System.EventArgs) Handles bCancel.Click
        ' Hiding raises VisibleChanged, which runs Fill a second time.
        Fill()
        Me.Visible = False
    End Sub
    Private Sub ucPrintHeaderSettings_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        ' Resized on every show or hide: 324×141 for the GYP layout with its extra row, 324×92
        ' otherwise.
        Me.Size = If(mForGYP, New Size(324, 141), New Size(324, 92))
        If Not Me.Visible AndAlso Not Accept Then
            Fill()
        End If
    End Sub

    ''' <summary>
    ''' The start-year, study-form and year boxes count only under the caption, so unchecking it
    ''' disables and clears all three.
    ''' </summary>
    Private Sub chkCaption_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCaption.CheckedChanged
        chkYearBegin.Enabled = chkCaption.Checked
        chkEduForm.Enabled = chkCaption.Checked
        chkYear.Enabled = chkCaption.Checked
        If Not chkCaption.Checked Then
            chkYearBegin.Checked = chkCaption.Checked
            chkEduForm.Checked = chkCaption.Checked
            chkYear.Checked = chkCaption.Checked
        End If
    End Sub

    ''' <summary>
    ''' E-signature and approval exclude each other: checking one clears the other, and a cleared
    ''' box changes nothing more.
    ''' </summary>
    Private Sub chkESign_CheckedChanged(sender As Object, e As EventArgs) Handles chkESign.CheckedChanged
        If chkESign.Checked Then
            chkApprove.Checked = False
        End If
    End Sub

    Private Sub chkApprove_CheckedChanged(sender As Object, e As EventArgs) Handles chkApprove.CheckedChanged
        If chkApprove.Checked Then
            chkESign.Checked = False
        End If
    End Sub

    Private Sub btnElectSignSettings_Click(sender As Object, e As EventArgs) Handles btnElectSignSettings.Click
        If ESignSettings IsNot Nothing Then
            ESignSettings.Invoke()
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' The text is rebuilt from the RUP settings each time the tip pops up, so it needs Init to
        ' have set mRUP.
        ToolTip1.SetToolTip(btnElectSignSettings, CStr(mRUP.Settings.GetESignInfo()))
    End Sub

    Public Delegate Sub ESignSettingsHandler()
End Class
