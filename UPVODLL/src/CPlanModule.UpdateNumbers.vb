' Renumbers the top-level rows of a plan held in a dsSOLBEFEN dataset. UpdateNumberBlockObject
' rewrites Номер for rows in a block's child cycles and in the block itself, and
' UpdatePNumberObject rewrites one plan-wide running Порядок. Both write each value to the dataset
' row and copy it into the Number or PNumber column of the row with the same Код in the table the
' class indexer returns for that row's nesting level. Rows that have numbered children are passed
' to the matching child routine. Because UpdatePNumberObject orders rows by Номер, its Порядок
' follows whatever Номер values are already set.
Imports SOLBEFEN

Imports FastReport

Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports FlexCell

Imports DevExpress.Office
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DRANOLOR
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.Spreadsheet

Partial Public Class CPlanModule

    ''' <summary>
    ''' Renumbers top-level rows of every child cycle of block vIDBlock, restarting at 1 per cycle,
    ''' then renumbers rows placed directly in the block, again from 1. flagChildUpdate controls
    ''' whether rows with children are passed to UpdateNumberChildObject. flagAllProfilUpdate also
    ''' renumbers profiles other than the active one. flagSortNum forces ordering by the existing
    ''' numbers. ds selects the dataset; the default is RUP.PlanDS.
    ''' </summary>
    Public Sub UpdateNumberBlockObject(vIDBlock As Integer, _
                                       Optional flagChildUpdate As Boolean = True, _
                                       Optional flagAllProfilUpdate As Boolean = False, _
                                       Optional flagSortNum As Boolean = False, _
                                       Optional ds As dsSOLBEFEN = Nothing)
        Dim newds As dsSOLBEFEN = If(ds Is Nothing, RUP.PlanDS, ds)

        Dim mynumber As Integer = 0
        ' Rows are ordered by ДисциплинаКод when any named row still has a null or zero Номер, or
        ' when the file's application version is at or below 40203, unless flagSortNum is set.
        ' Otherwise the current Номер, then ВидОбъекта, is kept as the order. This makes a plan
        ' with an unnumbered discipline get a full code-based reorder instead of slotting new rows
        ' by a zero number.
        Dim strSortUP As String = If((newds.ПланыСтроки.Select("IsNull(Номер,0)=0 And Дисциплина <>''").Length > 0 OrElse fRUP.FileAppVersion <= 40203) AndAlso Not flagSortNum, "ДисциплинаКод ASC", "Номер ASC, ВидОбъекта ASC")

        Dim listD As New List(Of String)
        ' Each entry is an extra filter for one numbering pass. When this parameter is true, a
        ' single empty filter gives one unfiltered pass. Otherwise two passes run, so rows of
        ' ТипОбъекта 5 get numbers after all other rows in the same sequence.
        If GetValueIsDBNull(RUP.PlanParamRow("FlagNotAutoSortIndex")) Then
            listD.Add("")
        Else
            listD.Add("ТипОбъекта<>" & 5)
            listD.Add("ТипОбъекта=" & 5)
        End If

        ' strFindProfil is read only in the branches where FlagRandomOrderInProfil is false. There
        ' it matches rows with no profile code and rows whose КодООП equals the plan's КодООП.
        Dim strFindProfil As String = ""
        If GetValueIsDBNull(fRUP.PlanParamRow("FlagRandomOrderInProfil")) Then
            strFindProfil = fRUP.DefFilterOOPCode("КодООП", 0)
        Else
            strFindProfil = "(IsNull(КодООП, 0) = 0 Or IsNull(КодООП, 0) = " & GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) & ")"
        End If


        ' Child cycles are visited in Номер order. Each cycle's rows are matched on КодБлока, and
        ' only rows without a parent are numbered here; nested rows are left to
        ' UpdateNumberChildObject.
        Dim drC() As dsSOLBEFEN.ПланыЦиклыRow = CType(newds.ПланыЦиклы.Select("КодРодителя=" & vIDBlock, "Номер ASC"), dsSOLBEFEN.ПланыЦиклыRow())
        For iC As Integer = 0 To drC.Length - 1
            Dim rC As dsSOLBEFEN.ПланыЦиклыRow = drC(iC)
            ' Resets the counter per cycle, so numbering restarts at 1 in every cycle.
            mynumber = 0


            ' When FlagRandomOrderInProfil is true, each profile gets its own sequence starting at
            ' 1, using the row filter DefFilterOOPCode builds for that profile code. In the other
            ' branch, profile rows continue after the shared rows.
            If GetValueIsDBNull(fRUP.PlanParamRow("FlagRandomOrderInProfil")) Then
                If flagAllProfilUpdate Then
                    For Each rPP As dsSOLBEFEN.ПланыПрофилиRow In newds.ПланыПрофили
                        If rPP.RowState <> DataRowState.Deleted AndAlso GetValueIsDBNull(rPP("КодООП")) <> GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) Then
                            ' The counter is declared outside the pass loop, so the ТипОбъекта 5
                            ' pass continues this profile's sequence instead of restarting it.
                            Dim myNumberPP As Integer = mynumber
                            For Each strSortCur As String In listD ' Сортируем
                                Dim dr() As dsSOLBEFEN.ПланыСтрокиRow = CType(newds.ПланыСтроки.Select("КодБлока=" & rC.Код & " and IsNull(КодРодителя,0)=0 and " & fRUP.DefFilterOOPCode("КодООП", GetValueIsDBNull(rPP.КодООП)) & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)" & If(strSortCur = "", "", " and " & strSortCur), strSortUP), dsSOLBEFEN.ПланыСтрокиRow())
                                For i As Integer = 0 To dr.Length - 1
                                    Dim r As dsSOLBEFEN.ПланыСтрокиRow = dr(i)
                                    myNumberPP += 1
                                    r.Номер = myNumberPP
                                    ' Copies the number into the row with the same Код in the
                                    ' table for this nesting level. If no such row is found, only
                                    ' the dataset row changes.
                                    Dim dro As DataRow = Me(r.УровеньВложения).Rows.Find(r.Код)
                                    If dro IsNot Nothing Then dro("Number") = myNumberPP

                                    ' Counts numbered or named direct children only to decide
                                    ' whether to descend; the sort argument does not affect the
                                    ' count.
                                    If newds.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", strSortUP).Length > 0 Then
                                        If flagChildUpdate Then
                                            UpdateNumberChildObject(r, Nothing)
                                        End If
                                    End If
                                Next
                            Next
                        End If
                    Next
                End If


                ' The active profile is numbered after the other profiles and from the same
                ' starting value, so its numbers overlap theirs rather than following them.
                Dim myNumberOOP As Integer = mynumber
                For Each strSortCur As String In listD ' Сортируем
                    Dim dr() As dsSOLBEFEN.ПланыСтрокиRow = CType(newds.ПланыСтроки.Select("КодБлока=" & rC.Код & " and IsNull(КодРодителя,0)=0 and " & fRUP.DefFilterOOPCode("КодООП", GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП"))) & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)" & If(strSortCur = "", "", " and " & strSortCur), strSortUP), dsSOLBEFEN.ПланыСтрокиRow())
                    For i As Integer = 0 To dr.Length - 1
                        Dim r As dsSOLBEFEN.ПланыСтрокиRow = dr(i)
                        myNumberOOP += 1
                        r.Номер = myNumberOOP
                        Dim dro As DataRow = Me(r.УровеньВложения).Rows.Find(r.Код)
                        If dro IsNot Nothing Then dro("Number") = myNumberOOP

                        If newds.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", strSortUP).Length > 0 Then
                            If flagChildUpdate Then
                                UpdateNumberChildObject(r, Nothing)
                            End If
                        End If
                    Next
                Next

            Else
                ' Per pass: first the shared rows (strFindProfil) advance mynumber, then each
                ' other profile and the active profile continue from that point. For example, with
                ' 3 shared rows numbered 1–3 and 2 active-profile rows, those rows get 4 and 5.
                ' Another profile's 2 rows would also get 4 and 5.
                For Each strSortCur As String In listD ' Сортируем
                    Dim dr() As dsSOLBEFEN.ПланыСтрокиRow = CType(newds.ПланыСтроки.Select("КодБлока=" & rC.Код & " and IsNull(КодРодителя,0)=0 and " & strFindProfil & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)" & If(strSortCur = "", "", " and " & strSortCur), strSortUP), dsSOLBEFEN.ПланыСтрокиRow())
                    For i As Integer = 0 To dr.Length - 1
                        Dim r As dsSOLBEFEN.ПланыСтрокиRow = dr(i)
                        mynumber += 1
                        r.Номер = mynumber
                        Dim dro As DataRow = Me(r.УровеньВложения).Rows.Find(r.Код)
                        If dro IsNot Nothing Then dro("Number") = mynumber

                        If newds.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", strSortUP).Length > 0 Then
                            If flagChildUpdate Then
                                UpdateNumberChildObject(r, Nothing)
                            End If
                        End If
                    Next

                    ' Other profiles take numbers from the same base as the active profile but do
                    ' not move mynumber forward, so their sequences sit side by side with it.
                    If flagAllProfilUpdate Then
                        For Each rPP As dsSOLBEFEN.ПланыПрофилиRow In newds.ПланыПрофили
                            If rPP.RowState <> DataRowState.Deleted AndAlso GetValueIsDBNull(rPP("КодООП")) <> GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) Then
                                Dim myNumberOOP As Integer = mynumber
                                Dim drPP() As dsSOLBEFEN.ПланыСтрокиRow = CType(newds.ПланыСтроки.Select("КодБлока=" & rC.Код & " and IsNull(КодРодителя,0)=0 and " & "IsNull(КодООП,0)=" & GetValueIsDBNull(rPP.КодООП) & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)" & If(strSortCur = "", "", " and " & strSortCur), strSortUP), dsSOLBEFEN.ПланыСтрокиRow())
                                For i As Integer = 0 To drPP.Length - 1
                                    Dim r As dsSOLBEFEN.ПланыСтрокиRow = drPP(i)
                                    myNumberOOP += 1
                                    r.Номер = myNumberOOP
                                    Dim dro As DataRow = Me(r.УровеньВложения).Rows.Find(r.Код)
                                    If dro IsNot Nothing Then dro("Number") = myNumberOOP

                                    If newds.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", strSortUP).Length > 0 Then
                                        If flagChildUpdate Then
                                            UpdateNumberChildObject(r, Nothing)
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    End If

                    ' Only the active profile's own rows, matched by exact КодООП, continue the
                    ' cycle counter.
                    Dim myNumberOOPOnly As Integer = mynumber
                    Dim drOOP() As dsSOLBEFEN.ПланыСтрокиRow = CType(newds.ПланыСтроки.Select("КодБлока=" & rC.Код & " and IsNull(КодРодителя,0)=0 and " & "IsNull(КодООП,0)=" & GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)" & If(strSortCur = "", "", " and " & strSortCur), strSortUP), dsSOLBEFEN.ПланыСтрокиRow())
                    For i As Integer = 0 To drOOP.Length - 1
                        Dim r As dsSOLBEFEN.ПланыСтрокиRow = drOOP(i)
                        myNumberOOPOnly += 1
                        r.Номер = myNumberOOPOnly
                        Dim dro As DataRow = Me(r.УровеньВложения).Rows.Find(r.Код)
                        If dro IsNot Nothing Then dro("Number") = myNumberOOPOnly

                        If newds.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", strSortUP).Length > 0 Then
                            If flagChildUpdate Then
                                UpdateNumberChildObject(r, Nothing)
                            End If
                        End If
                    Next

                    ' The active profile's last number becomes the base for the next pass. With
                    ' the two-pass split, shared ТипОбъекта 5 rows therefore follow the active
                    ' profile's other rows: after 5 above, the first such row gets 6.
                    mynumber = myNumberOOPOnly
                Next
            End If
        Next

        ' Rows that sit directly in vIDBlock rather than in a child cycle get their own sequence
        ' from 1. It follows the same profile rules as the cycles, with the differences noted
        ' below.
        mynumber = 0
        ' Простановка номеров в блоке Пусто
        If GetValueIsDBNull(fRUP.PlanParamRow("FlagRandomOrderInProfil")) Then
            If flagAllProfilUpdate Then
                For Each rPP As dsSOLBEFEN.ПланыПрофилиRow In newds.ПланыПрофили
                    If rPP.RowState <> DataRowState.Deleted AndAlso GetValueIsDBNull(rPP("КодООП")) <> GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) Then
                        Dim myNumberPP As Integer = mynumber
                        For Each strSortCur As String In listD ' Сортируем
                            Dim dr() As dsSOLBEFEN.ПланыСтрокиRow = CType(newds.ПланыСтроки.Select("КодБлока=" & vIDBlock & " and IsNull(КодРодителя,0)=0 and " & fRUP.DefFilterOOPCode("КодООП", GetValueIsDBNull(rPP.КодООП)) & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)" & If(strSortCur = "", "", " and " & strSortCur), strSortUP), dsSOLBEFEN.ПланыСтрокиRow())
                            For i As Integer = 0 To dr.Length - 1
                                Dim r As dsSOLBEFEN.ПланыСтрокиRow = dr(i)
                                myNumberPP += 1
                                r.Номер = myNumberPP
                                Dim dro As DataRow = Me(r.УровеньВложения).Rows.Find(r.Код)
                                If dro IsNot Nothing Then dro("Number") = myNumberPP

                                If newds.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", strSortUP).Length > 0 Then
                                    If flagChildUpdate Then
                                        UpdateNumberChildObject(r, Nothing)
                                    End If
                                End If
                            Next
                        Next
                    End If
                Next
            End If

            Dim myNumberOOP As Integer = mynumber
            For Each strSortCur As String In listD ' Сортируем
                Dim dr() As dsSOLBEFEN.ПланыСтрокиRow = CType(newds.ПланыСтроки.Select("КодБлока=" & vIDBlock & " and IsNull(КодРодителя,0)=0 and " & fRUP.DefFilterOOPCode("КодООП", GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП"))) & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)" & If(strSortCur = "", "", " and " & strSortCur), strSortUP), dsSOLBEFEN.ПланыСтрокиRow())
                For i As Integer = 0 To dr.Length - 1
                    Dim r As dsSOLBEFEN.ПланыСтрокиRow = dr(i)
                    myNumberOOP += 1
                    r.Номер = myNumberOOP
                    Dim dro As DataRow = Me(r.УровеньВложения).Rows.Find(r.Код)
                    If dro IsNot Nothing Then dro("Number") = myNumberOOP

                    If newds.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", strSortUP).Length > 0 Then
                        If flagChildUpdate Then
                            UpdateNumberChildObject(r, Nothing)
                        End If
                    End If
                Next
            Next
        Else
            ' Unlike the cycle loop, every pass over shared rows finishes first, and all profile
            ' rows come afterwards.
            For Each strSortCur As String In listD ' Сортируем
                Dim dr() As dsSOLBEFEN.ПланыСтрокиRow = CType(newds.ПланыСтроки.Select("КодБлока=" & vIDBlock & " and IsNull(КодРодителя,0)=0 and " & strFindProfil & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)" & If(strSortCur = "", "", " and " & strSortCur), strSortUP), dsSOLBEFEN.ПланыСтрокиRow())
                For i As Integer = 0 To dr.Length - 1
                    Dim r As dsSOLBEFEN.ПланыСтрокиRow = dr(i)
                    mynumber += 1
                    r.Номер = mynumber
                    Dim dro As DataRow = Me(r.УровеньВложения).Rows.Find(r.Код)
                    If dro IsNot Nothing Then dro("Number") = mynumber

                    ' Here only children that pass the DefFilterOOPCode filter for profile code 0
                    ' count toward descending.
                    If newds.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0) and " & fRUP.DefFilterOOPCode("КодООП", 0), strSortUP).Length > 0 Then
                        If flagChildUpdate Then
                            UpdateNumberChildObject(r, Nothing)
                        End If
                    End If
                Next
            Next

            ' Every non-deleted profile, the active one included and regardless of
            ' flagAllProfilUpdate, numbers its own rows from the total count of shared rows. For
            ' example, with 4 shared rows, each profile's first row gets 5.
            For Each rPP As dsSOLBEFEN.ПланыПрофилиRow In newds.ПланыПрофили
                If rPP.RowState <> DataRowState.Deleted Then
                    ' mynumber is not advanced here, so each profile starts at the same offset.
                    ' Its counter carries over between the two passes.
                    Dim myNumberOOP As Integer = mynumber
                    For Each strSortCur As String In listD ' Сортируем
                        Dim drOOP() As dsSOLBEFEN.ПланыСтрокиRow = CType(newds.ПланыСтроки.Select("КодБлока=" & vIDBlock & " and IsNull(КодРодителя,0)=0 and " & "IsNull(КодООП,0)=" & GetValueIsDBNull(rPP.КодООП) & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)" & If(strSortCur = "", "", " and " & strSortCur), strSortUP), dsSOLBEFEN.ПланыСтрокиRow())
                        For i As Integer = 0 To drOOP.Length - 1
                            Dim r As dsSOLBEFEN.ПланыСтрокиRow = drOOP(i)
                            myNumberOOP += 1
                            r.Номер = myNumberOOP
                            Dim dro As DataRow = Me(r.УровеньВложения).Rows.Find(r.Код)
                            If dro IsNot Nothing Then dro("Number") = myNumberOOP

                            If newds.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0) and " & fRUP.DefFilterOOPCode("КодООП", 0), strSortUP).Length > 0 Then
                                If flagChildUpdate Then
                                    UpdateNumberChildObject(r, Nothing)
                                End If
                            End If
                        Next
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Assigns one running Порядок across the whole plan and clears RUP.needToUpdatePNumber when
    ''' done. The default dataset here is fRUP.PlanDS. Sorting is by Номер, so Номер must already be
    ''' current for the order to be right.
    ''' </summary>
    Public Sub UpdatePNumberObject(Optional ds As dsSOLBEFEN = Nothing)
        Dim mynumber As Integer = 0

        Dim newds As dsSOLBEFEN = If(ds Is Nothing, fRUP.PlanDS, ds)

        ' Top-level blocks of this plan with ТипБлока 1 or 4 are taken in Номер order; blocks of
        ' any other type get no Порядок here.
        Dim drC() As dsSOLBEFEN.ПланыЦиклыRow = CType(newds.ПланыЦиклы.Select("КодПлана=" & (fRUP.MyPlanRow.Код) & " and (ТипБлока=" & 1 & " or ТипБлока=" & 4 & ")", "Номер ASC"), dsSOLBEFEN.ПланыЦиклыRow())
        For iC As Integer = 0 To drC.Length - 1
            Dim rC As dsSOLBEFEN.ПланыЦиклыRow = drC(iC)
            ' A block's child cycles are numbered before the rows placed directly in the block.
            ' For example, two cycles with 2 and 1 rows give 1, 2, 3, and the block's own first
            ' row gets 4.
            Dim drC2() As dsSOLBEFEN.ПланыЦиклыRow = CType(newds.ПланыЦиклы.Select("КодРодителя=" & rC("Код"), "Номер ASC"), dsSOLBEFEN.ПланыЦиклыRow())
            For iC2 As Integer = 0 To drC2.Length - 1
                Dim rC2 As dsSOLBEFEN.ПланыЦиклыRow = drC2(iC2)
                ' Only rows passing the DefFilterOOPCode filter for profile code 0 get a Порядок,
                ' and the counter is never reset between cycles or blocks.
                Dim dr() As dsSOLBEFEN.ПланыСтрокиRow = CType(newds.ПланыСтроки.Select("КодБлока=" & rC2.Код & " and IsNull(КодРодителя,0)=0 and " & fRUP.DefFilterOOPCode("КодООП", 0) & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", "Номер ASC"), dsSOLBEFEN.ПланыСтрокиRow())
                For i As Integer = 0 To dr.Length - 1
                    Dim r As dsSOLBEFEN.ПланыСтрокиRow = dr(i)
                    mynumber += 1
                    r.Порядок = mynumber
                    Dim dro As DataRow = Me(r.УровеньВложения).Rows.Find(r.Код)
                    If dro IsNot Nothing Then dro("PNumber") = mynumber

                    If newds.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", "ДисциплинаКод ASC").Length > 0 Then
                        ' Passes the current counter value and the parent row to the child
                        ' routine. No numbers come back through this call, and this loop continues
                        ' from its own mynumber.
                        UpdatePNumberChildObject(mynumber, r, Nothing)
                    End If
                Next
            Next
            ' Rows placed directly in the block continue the same counter after all of that
            ' block's child cycles.
            Dim drS() As dsSOLBEFEN.ПланыСтрокиRow = CType(newds.ПланыСтроки.Select("КодБлока=" & rC.Код & " and IsNull(КодРодителя,0)=0 and " & fRUP.DefFilterOOPCode("КодООП", 0) & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", "Номер ASC"), dsSOLBEFEN.ПланыСтрокиRow())
            For i As Integer = 0 To drS.Length - 1
                Dim r As dsSOLBEFEN.ПланыСтрокиRow = drS(i)
                mynumber += 1
                r.Порядок = mynumber
                Dim dro As DataRow = Me(r.УровеньВложения).Rows.Find(r.Код)
                If dro IsNot Nothing Then dro("PNumber") = mynumber

                If newds.ПланыСтроки.Select("IsNull(КодРодителя,0)=" & r.Код & " and (Дисциплина<>'' or IsNull(Номер,0)<>0)", "Номер ASC").Length > 0 Then
                    UpdatePNumberChildObject(mynumber, r, Nothing)
                End If
            Next
        Next

        ' Clears the pending flag on RUP even when the dataset numbered came from the ds argument.
        RUP.needToUpdatePNumber = False
    End Sub
End Class
