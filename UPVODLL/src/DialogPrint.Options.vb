' Reads the dialog's choices back for the caller once it has closed. Options copies every section
' check box into a new CElementsForPrint on each read. Copy, PrintPreview, CopyPath and FileTitle
' each read one control, and the last two fall back to spath and stitle when their text box is
' empty. SectionChecks gathers the section boxes for SelectedChecks, which ticks or clears all the
' enabled ones at once.
Partial Public Class DialogPrint

    ''' <summary>
    ''' The section check boxes, in the order of CElementsForPrint.
    ''' </summary>
    Private ReadOnly Property SectionChecks() As CheckBox()
        Get
            ' A new array is built on each read, and a section box left out of it is skipped by
            ' SelectedChecks.
            Return New CheckBox() {chkPrintTitle, chkPrintGYP, chkPrintPlan, chkPrintPlanSvod, chkPrintPlanEduPart, chkPrintPlanNIPart, chkPrintKP,
                                   chkPrintPractices, chkPrintCmpt, chkPrintCmptDistr, chkPrintCmptPS, chkPrintPSCmpt, chkPrintIGA, chkPrintSpec,
                                   chkPrintPivotTbl, chkPrintCD, chkPrintReduceTbl, chkPrintNorms, chkPrintCourses, chkPrintKaf, chkPrintNote,
                                   chkPrintAuds, chkPrintPrPrep, chkPrintOPStruct}
        End Get
    End Property

    ''' <summary>
    ''' Ticks (or clears) every section that can be ticked.
    ''' </summary>
    Private Sub SelectedChecks(ByVal isChecked As Boolean)
        For Each chk As CheckBox In SectionChecks
            ' A disabled box keeps its state, so the select-all box never ticks a locked section.
            If chk.Enabled Then chk.Checked = isChecked
        Next
    End Sub

    ''' <summary>
    ''' The sections ticked in the window.
    ''' </summary>
    Public ReadOnly Property Options() As CElementsForPrint
        Get
            ' Each read makes a new object, so changing it does not change the form.
            Dim o As New CElementsForPrint
            o.PrintTitle = chkPrintTitle.Checked
            o.PrintGYP = chkPrintGYP.Checked
            o.PrintPlan = chkPrintPlan.Checked
            o.PrintPlanSvod = chkPrintPlanSvod.Checked
            o.PrintPlanEduPart = chkPrintPlanEduPart.Checked
            o.PrintPlanNIPart = chkPrintPlanNIPart.Checked
            o.PrintKP = chkPrintKP.Checked
            o.PrintPractices = chkPrintPractices.Checked
            o.PrintCmpt = chkPrintCmpt.Checked
            o.PrintCmptDistr = chkPrintCmptDistr.Checked
            o.PrintCmptPS = chkPrintCmptPS.Checked
            o.PrintPSCmpt = chkPrintPSCmpt.Checked
            o.PrintIGA = chkPrintIGA.Checked
            o.PrintSpec = chkPrintSpec.Checked
            o.PrintPivotTbl = chkPrintPivotTbl.Checked
            o.PrintCD = chkPrintCD.Checked
            o.PrintReduceTbl = chkPrintReduceTbl.Checked
            o.PrintNorms = chkPrintNorms.Checked
            o.PrintCourses = chkPrintCourses.Checked
            o.PrintKaf = chkPrintKaf.Checked
            o.PrintNote = chkPrintNote.Checked
            o.PrintAuds = chkPrintAuds.Checked
            o.PrintPrPrep = chkPrintPrPrep.Checked
            o.PrintOPStruct = chkPrintOPStruct.Checked
            ' AllProfil is False whenever its box is hidden, even if that box is ticked.
            o.AllProfil = chkAllProfil.Visible AndAlso chkAllProfil.Checked
            Return o
        End Get
    End Property

    Public ReadOnly Property Copy() As Integer
        Get
            ' CInt rounds the decimal value of the spin box to a whole number.
            Return CInt(numPrintCopy.Value)
        End Get
    End Property

    Public ReadOnly Property PrintPreview() As Boolean
        Get
            Return chkPrintPreview.Checked
        End Get
    End Property

    Public ReadOnly Property CopyPath() As String
        Get
            ' Any non-empty text wins, and an empty box gives spath.
            Return If(txtPathForCopy.Text <> "", txtPathForCopy.Text, spath)
        End Get
    End Property

    Public ReadOnly Property FileTitle() As String
        Get
            Return If(txtPDFTitle.Text <> "", txtPDFTitle.Text, stitle)
        End Get
    End Property

End Class
