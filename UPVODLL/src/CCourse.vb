''' <summary>
''' CCourse models one numbered course that is split into a 1-based Collection of CImestr terms,
''' which the constructor builds by dividing 52 weeks among them. Nearly every figure it exposes is
''' a sum over those terms: CWU totals for a symbol code, day counts and symbol sums. nW_ and nD_
''' then split a CWU total into whole weeks and leftover working days, using the parent CGYP's
''' MaxCountD as the number of units per week. H_sym turns that split into hours. The parent CGYP
''' and its RUP must already be set when the constructor runs, because the term lengths read RUP
''' flags.
''' </summary>
Public Class CCourse
    Private fNum As Integer
    Private fCountItems As Integer
    ''' <summary>
    ''' One CImestr per term, added in order by the constructor. Collection indexing is 1-based,
    ''' which is why every loop runs from 1 to fCountItems.
    ''' </summary>
    Private fIMestr As Collection 'of CImestr
    ''' <summary>
    ''' The parent, read for RUP flags, EduForm, MaxCountD and string formatting. It is never
    ''' replaced after construction.
    ''' </summary>
    Private fGYP As CGYP

    ''' <summary>
    ''' Plain counters that start at 0 and are only set by callers. No calculation in this class
    ''' reads them.
    ''' </summary>
    Private fStud As Integer
    Private fGroup As Integer
    Private fStudA_KandEx As Integer
    Private fStudA_SoiskateliSRukovoditelem As Integer
    Private fStudA_FD As Integer
    Public Property StudA_FD() As Integer
        Get
            Return fStudA_FD
        End Get
        Set(ByVal value As Integer)
            fStudA_FD = value
        End Set
    End Property

    ''' <summary>
    ''' vCountI must be positive when vNum is not 0, because 52 is divided by it. Each term gets 52
    ''' \ n weeks and the last also takes the remainder, so n = 3 gives 17, 17 and 18 weeks starting
    ''' at weeks 1, 18 and 35.
    ''' </summary>
    Public Sub New(vGYP As CGYP, vNum As Integer, vCountI As Integer, Optional isNewRUP As Boolean = False)
        fNum = vNum
        fGYP = vGYP
        ' Course number 0 always gets exactly one term of all 52 weeks, whatever count was passed.
        If vNum = 0 Then vCountI = 1

        fIMestr = New Collection
        Dim OneIMestrDit As Integer = 52 \ vCountI
        Dim obsIMestr As Integer = 52 Mod vCountI
        Dim first_week As Integer = 1

        fCountItems = vCountI
        For j As Integer = 1 To vCountI
            ' Only the last term absorbs the remainder, so the term lengths always add up to 52.
            Dim All_Weeks As Integer = OneIMestrDit + If(j = vCountI, obsIMestr, 0)
            ' With two terms the even 26/26 split is replaced by 19/33 when EduSPO_NPO is set,
            ' otherwise by 23/29 when EduVPO is set. EduSPO_NPO wins if both are set, and 26/26
            ' stays if neither is. Both replacements still total 52.
            If vCountI = 2 Then
                If vGYP.RUP.EduSPO_NPO Then
                    If j = 1 Then
                        All_Weeks = 19
                    Else
                        All_Weeks = 33
                    End If
                ElseIf vGYP.RUP.EduVPO Then
                    If j = 1 Then
                        All_Weeks = 23
                    Else
                        All_Weeks = 29
                    End If
                End If
            End If
            Dim sem As New CImestr(Me, j, first_week, All_Weeks, isNewRUP)
            fIMestr.Add(sem)
            ' Terms are contiguous: each term starts the week after the previous one ends.
            first_week = first_week + All_Weeks
        Next

        fStud = 0
        fGroup = 0
        fStudA_KandEx = 0
        fStudA_SoiskateliSRukovoditelem = 0
        fStudA_FD = 0
    End Sub
    Public ReadOnly Property Num() As Integer
        Get
            Return fNum
        End Get
    End Property

    ''' <summary>
    ''' Default indexer with a 1-based index. Any index outside 1..fCountItems throws from the
    ''' Collection.
    ''' </summary>
    Default Public ReadOnly Property IMestr(i As Integer) As CImestr
        Get
            Return CType(fIMestr(i), CImestr)
        End Get
    End Property

    ''' <summary>
    ''' Same result as the default indexer, under another name.
    ''' </summary>
    Public ReadOnly Property Item(ByVal i As Integer) As CImestr
        Get
            Return IMestr(i)
        End Get
    End Property

    ''' <summary>
    ''' Also an alias of IMestr.
    ''' </summary>
    Public ReadOnly Property Row(ByVal i As Integer) As CImestr
        Get
            Return IMestr(i)
        End Get
    End Property

    Public ReadOnly Property ParentGYP() As CGYP
        Get
            Return fGYP
        End Get
    End Property

    ''' <summary>
    ''' Returns the internal collection object itself, so a caller that adds or removes items
    ''' changes this course's terms. fCountItems is not updated when that happens.
    ''' </summary>
    Public ReadOnly Property AllIMestrs() As Collection
        Get
            Return fIMestr
        End Get
    End Property
    Public Property Stud As Integer
        Get
            Return fStud
        End Get
        Set(ByVal value As Integer)
            fStud = value
        End Set
    End Property

    Public Property Group() As Integer
        Get
            Return fGroup
        End Get
        Set(ByVal value As Integer)
            fGroup = value
        End Set
    End Property

    Public Property StudA_KandEx() As Integer
        '  количество  аспирантов -кандидатов, ассистентов и старших преподавателей
        Get
            Return fStudA_KandEx
        End Get
        Set(ByVal value As Integer)
            fStudA_KandEx = value
        End Set
    End Property
    Public Property StudA_SoiskateliSRukovoditelem() As Integer
        ' количество закрепленных за аспирантами соискатеей, в том числе соискателей ученой степени, и руководителей
        '     в эквиваленте ставки, из расчета  на одного аспиранта, соискателя ученой степени, руководителя();
        Get
            Return fStudA_SoiskateliSRukovoditelem
        End Get
        Set(ByVal value As Integer)
            fStudA_SoiskateliSRukovoditelem = value
        End Set
    End Property

    ''' <summary>
    ''' Adds up each term's SymbolsSumm over terms 1 to fCountItems.
    ''' </summary>
    Public ReadOnly Property SymbolsSumm() As Integer
        Get
            Dim summ As Integer = 0
            For j As Integer = 1 To fCountItems
                summ = summ + Me.IMestr(j).SymbolsSumm
            Next

            Return summ
        End Get
    End Property

    ''' <summary>
    ''' Total CWU units for one symbol code across all terms. nW_sym treats MaxCountD units as one
    ''' week.
    ''' </summary>
    Public ReadOnly Property CWUsym(sym_code As Integer) As Integer
        Get
            Dim summ As Integer = 0
            For j As Integer = 1 To fCountItems
                summ = summ + Me.IMestr(j).CWUsym(sym_code)
            Next

            Return summ
        End Get
    End Property

    Public ReadOnly Property CWU_Edu() As Integer
        Get
            Dim summ As Integer = 0
            For j As Integer = 1 To fCountItems
                summ = summ + Me.IMestr(j).CWU_Edu
            Next

            Return summ
        End Get
    End Property

    Public ReadOnly Property CWUsymKWinter() As Integer
        Get
            Dim summ As Integer = 0
            For j As Integer = 1 To fCountItems
                summ = summ + Me.IMestr(j).CWUsymKWinter
            Next

            Return summ
        End Get
    End Property

    ''' <summary>
    ''' Code 1 is the one reported as CWU_T.
    ''' </summary>
    Public ReadOnly Property CWU_T() As Integer
        Get
            Return Me.CWUsym(1)
        End Get
    End Property
    Public ReadOnly Property CWU_pureT_verPj() As Integer
        Get
            Dim summ As Integer = 0
            For j As Integer = 1 To fCountItems
                summ = summ + Me.IMestr(j).CWU_pureT_verPj
            Next
            Return summ
        End Get
    End Property

    Public ReadOnly Property CWU_pureT_verPlan() As Integer
        Get
            Dim summ As Integer = 0
            For j As Integer = 1 To fCountItems
                summ = summ + Me.IMestr(j).CWU_pureT_verPlan
            Next
            Return summ
        End Get
    End Property


    ''' <summary>
    ''' Adds codes 4, 18, 5 and 45. Code 7 is added only when EduForm is 3 and DinIGA is false, so
    ''' code 7 is never counted both here and in CWU_IGA. And does not short-circuit, so both
    ''' conditions are always evaluated.
    ''' </summary>
    Public ReadOnly Property CWU_Practices() As Integer
        Get
            Return Me.CWUsym(4) + Me.CWUsym(18) + Me.CWUsym(5) + Me.CWUsym(45) +
                  If(Me.ParentGYP.EduForm = 3 And
                     Not Me.ParentGYP.RUP.DinIGA, Me.CWUsym(7), 0)
        End Get
    End Property
    Public ReadOnly Property CWU_PracticeY() As Integer
        Get
            Return Me.CWUsym(4)
        End Get
    End Property

    Public ReadOnly Property CWU_PracticeN() As Integer
        Get
            Return Me.CWUsym(18)
        End Get
    End Property

    Public ReadOnly Property CWU_PracticesO() As Integer
        Get
            Return Me.CWUsym(5)
        End Get
    End Property
    Public ReadOnly Property CWU_PracticesD() As Integer
        Get
            Return Me.CWUsym(45)
        End Get
    End Property

    Public ReadOnly Property CWU_Ex() As Integer
        Get
            Return Me.CWUsym(3)
        End Get
    End Property

    Public ReadOnly Property CWU_K() As Integer
        Get
            Return Me.CWUsym(12)
        End Get
    End Property
    Public ReadOnly Property CWU_D() As Integer
        Get
            Return Me.CWUsym(7)
        End Get
    End Property
    Public ReadOnly Property CWU_G() As Integer
        Get
            Return Me.CWUsym(11)
        End Get
    End Property

    ''' <summary>
    ''' Codes 7 and 11 count toward the total only when the matching RUP flag is set. With both
    ''' flags false the result is 0.
    ''' </summary>
    Public ReadOnly Property CWU_IGA() As Integer
        Get
            Return If(Me.ParentGYP.RUP.DinIGA, Me.CWU_D, 0) + If(Me.ParentGYP.RUP.GinIGA, Me.CWU_G, 0)
        End Get
    End Property

    ''' <summary>
    ''' Sum of four codes: 24, 26, 25 and 27.
    ''' </summary>
    Public ReadOnly Property CWU_DiffPr() As Integer
        Get
            Return Me.CWUsym(24) + Me.CWUsym(26) + Me.CWUsym(25) + Me.CWUsym(27)
        End Get
    End Property

    ''' <summary>
    ''' Whole weeks come from integer division by MaxCountD, and the remainder is left to nD_sym.
    ''' For example, MaxCountD 6 and 20 units give 3 weeks. When MaxCountD is 0 or negative the
    ''' result is 0.
    ''' </summary>
    Public ReadOnly Property nW_sym(CWU_sym As Integer) As Integer
        ' определение количества еденичных недель по кодировке L1
        Get
            If Me.ParentGYP.MaxCountD > 0 Then Return CInt(CWU_sym \ Me.ParentGYP.MaxCountD) Else Return 0
        End Get
    End Property

    Public ReadOnly Property nW_T() As Integer
        Get
            Return Me.nW_sym(Me.CWU_T)
        End Get
    End Property
    Public ReadOnly Property nW_pureT_verPj() As Integer
        Get
            Return Me.nW_sym(Me.CWU_pureT_verPj)
        End Get
    End Property
    Public ReadOnly Property nW_pureT_verPlan() As Integer
        Get
            Return Me.nW_sym(Me.CWU_pureT_verPlan)
        End Get
    End Property


    Public ReadOnly Property nW_Practices() As Integer
        Get
            Return Me.nW_sym(Me.CWU_Practices)
        End Get
    End Property

    Public ReadOnly Property nW_PracticeY() As Integer
        Get
            Return Me.nW_sym(Me.CWU_PracticeY)
        End Get
    End Property
    Public ReadOnly Property nW_PracticeN() As Integer
        Get
            Return Me.nW_sym(Me.CWU_PracticeN)
        End Get
    End Property

    Public ReadOnly Property nW_PracticeO() As Integer
        Get
            Return Me.nW_sym(Me.CWU_PracticesO)
        End Get
    End Property


    Public ReadOnly Property nW_D() As Integer
        Get
            Return Me.nW_sym(Me.CWU_D)
        End Get
    End Property
    Public ReadOnly Property nW_G() As Integer
        Get
            Return Me.nW_sym(Me.CWU_G)
        End Get
    End Property
    Public ReadOnly Property nW_Ex() As Integer
        Get
            Return Me.nW_sym(Me.CWU_Ex)
        End Get
    End Property
    Public ReadOnly Property nW_K() As Integer
        Get
            Return Me.nW_sym(Me.CWU_K)
        End Get
    End Property

    Public ReadOnly Property nW_KWinter() As Integer
        Get
            Return Me.nW_sym(Me.CWUsymKWinter)
        End Get
    End Property

    Public ReadOnly Property nW_IGA() As Integer
        Get
            Return Me.nW_sym(Me.CWU_IGA)
        End Get
    End Property
    Public ReadOnly Property nW_DiffPr() As Integer
        Get
            Return Me.nW_sym(Me.CWU_DiffPr)
        End Get
    End Property

    Public ReadOnly Property nD_sym(CWU_sym As Integer) As Integer
        ' определение количества рабочих дней по кодировке L1
        Get
            ' The units left over after whole weeks, taken before they are mapped to days.
            ' Guarding MaxCountD avoids a division by zero.
            Dim oneW As Integer = If(Me.ParentGYP.MaxCountD <> 0, CWU_sym Mod Me.ParentGYP.MaxCountD, 0)
            Dim days As Integer = 0
            ' Leftover units become working days. With MaxCountD 2, one unit is 3 days. With 3,
            ' one unit is 2 days and two units are 4. With 6 or 7, units equal days. Any other
            ' MaxCountD yields 0 days. For example, MaxCountD 3 and 11 units give 3 weeks plus a
            ' remainder of 2, which is 4 days.
            Select Case Me.ParentGYP.MaxCountD
                Case 2
                    Select Case oneW
                        Case 1
                            days = 3
                    End Select

                Case 3
                    Select Case oneW
                        Case 1
                            days = 2
                        Case 2
                            days = 4
                    End Select

                Case 6, 7
                    Select Case oneW
                        Case 1
                            days = 1
                        Case 2
                            days = 2
                        Case 3
                            days = 3
                        Case 4
                            days = 4
                        Case 5
                            days = 5
                        Case 6
                            days = 6
                    End Select
            End Select
            Return days
        End Get
    End Property


    ''' <summary>
    ''' Every nD_ property feeds the same CWU total that its nW_ counterpart uses, so together the
    ''' pair describes one amount.
    ''' </summary>
    Public ReadOnly Property nD_T() As Integer
        Get
            Return Me.nD_sym(Me.CWU_T)
        End Get
    End Property

    Public ReadOnly Property nD_pureT_verPj() As Integer
        Get
            Return Me.nD_sym(Me.CWU_pureT_verPj)
        End Get
    End Property
    Public ReadOnly Property nD_pureT_verPlan() As Integer
        Get
            Return Me.nD_sym(Me.CWU_pureT_verPlan)
        End Get
    End Property

    Public ReadOnly Property nD_Practices() As Integer
        Get
            Return Me.nD_sym(Me.CWU_Practices)
        End Get
    End Property


    Public ReadOnly Property nD_PracticeY() As Integer
        Get
            Return Me.nD_sym(Me.CWU_PracticeY)
        End Get
    End Property

    Public ReadOnly Property nD_PracticeN() As Integer
        Get
            Return Me.nD_sym(Me.CWU_PracticeN)
        End Get
    End Property

    Public ReadOnly Property nD_PracticeO() As Integer
        Get
            Return Me.nD_sym(Me.CWU_PracticesO)
        End Get
    End Property

    Public ReadOnly Property nD_D() As Integer
        Get
            Return Me.nD_sym(Me.CWU_D)
        End Get
    End Property

    Public ReadOnly Property nD_G() As Integer
        Get
            Return Me.nD_sym(Me.CWU_G)
        End Get
    End Property
    Public ReadOnly Property nD_Ex() As Integer
        Get
            Return Me.nD_sym(Me.CWU_Ex)
        End Get
    End Property
    Public ReadOnly Property nD_K() As Integer
        Get
            Return Me.nD_sym(Me.CWU_K)
        End Get
    End Property
    Public ReadOnly Property nD_KWinter() As Integer
        Get
            Return Me.nD_sym(Me.CWUsymKWinter)
        End Get
    End Property
    Public ReadOnly Property nD_IGA() As Integer
        Get
            Return Me.nD_sym(Me.CWU_IGA)
        End Get
    End Property

    Public ReadOnly Property nD_DiffPr() As Integer
        Get
            Return Me.nD_sym(Me.CWU_DiffPr)
        End Get
    End Property

    ''' <summary>
    ''' The lookup result is named oneSym, but it holds a CWU total and not a symbol code.
    ''' </summary>
    Public ReadOnly Property H_sym(sym_code As Integer) As Integer
        Get
            ' определение нагрузки в академических часах для символа с кодом sym_code
            Dim oneSym As Integer = Me.CWUsym(sym_code)
            ' Working days are weeks × 6 plus leftover days, multiplied by 54 / 6, which is 9
            ' hours per day. With MaxCountD 6 and 20 units this gives 3 weeks and 2 days, so (18 +
            ' 2) × 9 = 180. The / operator yields a Double, and CInt rounds it back to an integer.
            Return CInt((6 * Me.nW_sym(oneSym) + Me.nD_sym(oneSym)) * 54 * 1000 / 6000)
        End Get
    End Property

    ''' <summary>
    ''' Text formatting of the CWU total is left entirely to the parent CGYP.
    ''' </summary>
    Public ReadOnly Property SCountSymItems(sym_code As Integer) As String
        Get
            Return Me.ParentGYP.StringCountSymItemsFromInt(Me.CWUsym(sym_code))
        End Get
    End Property

    Public ReadOnly Property SCountSymItems_IGA() As String
        Get
            Return Me.ParentGYP.StringCountSymItemsFromInt(Me.CWU_IGA)
        End Get
    End Property

    ''' <summary>
    ''' Sum of every term's CountItogoDays. For Each walks the live collection, so it follows
    ''' AllIMestrs rather than fCountItems.
    ''' </summary>
    Public ReadOnly Property CountItogoDays As Integer
        Get
            Dim dc As Integer = 0
            For Each im As CImestr In Me.AllIMestrs
                dc = dc + im.CountItogoDays
            Next
            Return dc
        End Get
    End Property
    ''' <summary>
    ''' include_sym is passed unchanged to each term, with 0 as its default value. What it includes
    ''' is decided by CImestr.CountSymbolDays.
    ''' </summary>
    Public ReadOnly Property CountSymbolDays(code As Integer, Optional include_sym As Integer = 0) As Integer
        Get
            Dim dc As Integer = 0
            For Each im As CImestr In Me.AllIMestrs
                dc = dc + im.CountSymbolDays(code, include_sym)
            Next
            Return dc
        End Get
    End Property

End Class
