''' <summary>
''' The print dialog made as frnMain.tsbMainPrint_Click makes it, on a plan the program made, saved
''' and opened again as frmExport opens plans (frnMain in hidden mode).
''' </summary>
Public Class DialogPrintTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own file name, because xUnit builds a new instance of the class for every
    ''' test; Dispose deletes the file, so runs leave nothing behind in the temp folder.
    ''' </summary>
    Private ReadOnly file As String = IO.Path.Combine(IO.Path.GetTempPath(), "upvodll_print_" & Guid.NewGuid().ToString("N") & ".plx")
    Private ReadOnly frm As frnMain

    ''' <summary>
    ''' The plan is made through the "&amp;newplan" route, saved, then opened again through
    ''' "&amp;fopen", so every test works on a plan read back from disk. Each SetFileName call must
    ''' come before the frnMain it is meant for.
    ''' </summary>
    Public Sub New()
        ' "&newplan" + form | OST | courses | semesters | sessions | days | level (2, bachelor) | MagM3 | Military | TypeHours
        SetFileName("&newplan1|" & CStr(3.5F) & "|4|2|0|6|2|0|0|0")
        ' The making window is disposed once its plan is saved; after that, only the file is used.
        Using made As New frnMain(True)
            Assert.True(Answering(Function() made.myRUP.SaveToFile(file)))
        End Using
        SetFileName("&fopen" & file)
        ' This window lives for the whole test, and Dispose closes it before its file is deleted.
        frm = Answering(Function() New frnMain(True))
        Assert.NotNull(frm.myRUP)
    End Sub

    ''' <summary>Main.file_name, which the host sets before it makes frnMain (Main is Friend).</summary>
    Private Shared Sub SetFileName(value As String)
        ' The field is Shared, so SetValue takes Nothing as its target; reflection is needed
        ' because Main is Friend.
        GetType(frnMain).Assembly.GetType("UPVODLL.Main").GetField("file_name").SetValue(Nothing, value)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        IO.File.Delete(file)
    End Sub

    Private Shared Function Find(dlg As DialogPrint, name As String) As Control
        Return dlg.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Shows the dialog modally, does the clicks once it is shown and presses OK.</summary>
    Private Shared Function ShowAndOK(dlg As DialogPrint, clicks As Action) As DialogResult
        ' The clicks run on Shown, inside the modal loop. Pressing OK ends ShowDialog, which then
        ' returns the dialog's result.
        AddHandler dlg.Shown, Sub()
                                  clicks()
                                  CType(Find(dlg, "OK_Button"), Button).PerformClick()
                              End Sub
        Return dlg.ShowDialog()
    End Function

    <Fact>
    Public Sub TabChoosesSections_OKHandsSectionsAndOptionsToPrint()
        ' Opened on tpCompetence, the options start as the four competence sections. Ticking the
        ' title makes five, and the qualification box is stored in the plan's print settings.
        Dim dlg As New DialogPrint(frm.Designer, "tpCompetence", 0, "")
        Assert.True(dlg.Options.PrintCmpt And dlg.Options.PrintCmptDistr And dlg.Options.PrintCmptPS And dlg.Options.PrintPSCmpt)
        Assert.Equal(4, dlg.Options.Count)

        Assert.Equal(DialogResult.OK, ShowAndOK(dlg, Sub()
                                                         CType(Find(dlg, "chkPrintTitle"), CheckBox).Checked = True
                                                         CType(Find(dlg, "chkTitleS_Kvalif"), CheckBox).Checked = True
                                                     End Sub))
        Assert.True(dlg.Options.PrintTitle)
        Assert.Equal(5, dlg.Options.Count)
        Assert.True(frm.myRUP.Settings.Print.Title_HideKvalif)
    End Sub

    <Fact>
    Public Sub TickedSectionEnablesItsOptions()
        ' On tpTitle, each section's own options stay disabled until that section's box is ticked,
        ' and unticking the box disables them again.
        Dim dlg As New DialogPrint(frm.Designer, "tpTitle", 0, "")
        Dim gyp = CType(Find(dlg, "chkPrintGYP"), CheckBox)
        Dim cmptPS = CType(Find(dlg, "chkPrintCmptPS"), CheckBox)
        Assert.False(Find(dlg, "gbGYP").Enabled)
        Assert.False(Find(dlg, "chkPrintCmptPS_HideEmpty").Enabled)

        gyp.Checked = True
        cmptPS.Checked = True
        Assert.True(Find(dlg, "gbGYP").Enabled)
        Assert.True(Find(dlg, "chkPrintCmptPS_HideEmpty").Enabled)

        gyp.Checked = False
        Assert.False(Find(dlg, "gbGYP").Enabled)
    End Sub

    <Fact>
    Public Sub ChosenSectionsAreSavedWithThePlanAndOfferedNextTime()
        Dim dlg As New DialogPrint(frm.Designer, "tpTitle", 0, "")
        ShowAndOK(dlg, Sub()
                           CType(Find(dlg, "chkPrintTitle"), CheckBox).Checked = False
                           CType(Find(dlg, "chkPrintGYP"), CheckBox).Checked = True
                       End Sub)

        ' A second dialog on the same plan reads back what the first one saved on OK.
        Dim again As New DialogPrint(frm.Designer, "tpTitle", 0, "")
        Assert.False(again.Options.PrintTitle)
        Assert.True(again.Options.PrintGYP)
    End Sub

    <Fact>
    Public Sub ScheduleHeaderWithProfileAndApproval_OfferedNextTimeWithApprovalNotESign()
        Dim dlg As New DialogPrint(frm.Designer, "tpTitle", 0, "")
        ShowAndOK(dlg, Sub()
                           Dim head = Find(dlg, "GrHeadSettings")
                           CType(head.Controls.Find("chkProfile", True)(0), CheckBox).Checked = True
                           CType(head.Controls.Find("chkApprove", True)(0), CheckBox).Checked = True
                       End Sub)

        ' Approval, which was ticked, is offered again; the electronic signature, never ticked,
        ' stays off.
        Dim again = Find(New DialogPrint(frm.Designer, "tpTitle", 0, ""), "GrHeadSettings")
        Assert.True(CType(again.Controls.Find("chkApprove", True)(0), CheckBox).Checked)
        Assert.False(CType(again.Controls.Find("chkESign", True)(0), CheckBox).Checked)
    End Sub
End Class
