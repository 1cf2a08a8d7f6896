' Shows the results of a plan check by turning XML result files into HTML pages with XSLT and
' displaying them in browser controls. The constructor stores the plan and mode flags, Load picks
' the stylesheet, source files and title from those flags, and FormClosed reads those flags again.
' In distribute mode, closing reads the user's choices back from the error page into the plan.
' Otherwise, closing offers to keep CurResult.html under a name built from the plan's file name,
' or deletes it. All files are exchanged through the PathForGlCheckResults folder.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Xsl
Imports mshtml
Imports SOLBEFEN

Public Class frmRezultGlobalCheck
    Dim fRup As CRUP
    ''' <summary>
    ''' Mode flags: isInspect selects the entry-check naming, isDistribute switches to the error
    ''' report, isCheckAllProf requests one tab per profile, and isCheckTrack changes only the error
    ''' report's title.
    ''' </summary>
    Dim isInspect As Boolean
    Dim isDistribute As Boolean
    Dim isCheckAllProf As Boolean
    Dim isCheckTrack As Boolean

    Sub New(ByVal vRUP As CRUP, ByVal visCheckAllProf As Boolean, _
            Optional ByVal vInspect As Boolean = False, Optional ByVal vDistribute As Boolean = False, _
            Optional ByVal vCheckTracks As Boolean = False)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        fRup = vRUP
        isInspect = vInspect
        isDistribute = vDistribute
        isCheckAllProf = visCheckAllProf
        isCheckTrack = vCheckTracks
    End Sub

    Private Sub frmRezultGlobalCheck_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If isDistribute Then

            Try
                ' Any failure while reading the page is swallowed, so the form still closes and
                ' the plan keeps whatever values were already written.
                ReadParamFromHTML()
            Catch ex As Exception

            End Try

        Else

            Dim NameFileSave As String

            ' In inspect mode a missing CurResult.html ends the handler before the prompt.
            If isInspect Then
                NameFileSave = Path.Combine(PathForGlCheckResults, _
                  "Входной контроль УП(" & CStr(IIf(fRup.ShortFileNameWithoutExt = "", "УП без названия", fRup.ShortFileNameWithoutExt)) & ").html")
                If Not File.Exists(Path.Combine(PathForGlCheckResults, "CurResult.html")) Then
                    Exit Sub
                End If

            Else
                ' This is the same condition Load uses for the window title, so the saved name
                ' matches the caption. Both places must change together.
                If (fRup.EduAsp = False And fRup.EduInt = False And fRup.EduOrd = False) Or fRup.OST >= 3.5 Then
                    NameFileSave = Path.Combine(PathForGlCheckResults, _
                        "Глобальная проверка УП(" & CStr(IIf(fRup.ShortFileNameWithoutExt = "", "УП без названия", fRup.ShortFileNameWithoutExt)) & ").html")
                Else
                    NameFileSave = Path.Combine(PathForGlCheckResults, _
  "Проверка УП на соответствие ФГТ (" & CStr(IIf(fRup.ShortFileNameWithoutExt = "", "УП без названия", fRup.ShortFileNameWithoutExt)) & ").html")
                End If

            End If

            ' Only the single-result CurResult.html is offered for saving. The numbered
            ' CurResult{i}.html files from the per-profile path are left as they are.
            If File.Exists(Path.Combine(PathForGlCheckResults, "CurResult.html")) Then
                If MsgBox(CStr(IIf(isInspect, "Сохранить результаты входного контроля УП в файл ", "Сохранить результаты глобальной проверки УП в файл ")) & NameFileSave & "?", _
                MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Внимание") = MsgBoxResult.Yes Then
                    Try
                        ' A failed delete is reported here, and the move below is skipped.
                        If File.Exists(NameFileSave) Then File.Delete(NameFileSave)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Внимание")
                        Exit Sub
                    End Try
                    ' Renames the current result to the chosen name, so CurResult.html no longer
                    ' exists after a Yes.
                    Directory.Move(Path.Combine(PathForGlCheckResults, "CurResult.html"), NameFileSave)
                Else
                    ' Answering No discards the current result.
                    File.Delete(Path.Combine(PathForGlCheckResults, "CurResult.html"))
                End If

            End If

        End If

    End Sub

    Private Sub frmRezultGlobalCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xmlDoc As XmlDocument
        Dim xslTr As XslCompiledTransform
        Dim xmlwr As XmlTextWriter

        xmlDoc = New XmlDocument
        ' With no resolver, external DTDs and entities referenced by the result XML are not
        ' fetched.
        xmlDoc.XmlResolver = Nothing
        xslTr = New XslCompiledTransform
        If isDistribute Then
            xmlDoc.Load(Path.Combine(PathForGlCheckResults, "ErrResult.xml"))

            xslTr.Load(Path.Combine(PathForGlCheck, "XSLTFileErrorResult.xslt"))

            ' Encoding.Default writes the HTML in the system's ANSI code page.
            xmlwr = New XmlTextWriter(Path.Combine(PathForGlCheckResults, "ErrResult.html"), System.Text.Encoding.Default)
            xslTr.Transform(CType(xmlDoc, IXPathNavigable), Nothing, xmlwr)
            xmlwr.Close()

            If isCheckTrack Then
                Me.Text = "Ошибки реализации треков в УП(" & CStr(IIf(fRup.ShortFileNameWithoutExt = "", "УП без названия", fRup.ShortFileNameWithoutExt)) & ").html"
            Else
                Me.Text = "Ошибки построения УП(" & CStr(IIf(fRup.ShortFileNameWithoutExt = "", "УП без названия", fRup.ShortFileNameWithoutExt)) & ").html"
            End If

            ' ReadParamFromHTML later reads the INPUT elements of this page when the form closes.
            WebBrowser1.Navigate(Path.Combine(PathForGlCheckResults, "ErrResult.html"))

        Else
            ' OST takes precedence. For example, a plan with OST 3.5 and an ASP education form
            ' still gets XSLTFileRezultGl.xslt, and the ASP stylesheet is used only below 3.5.
            If fRup.OST >= 3.5 Then
                xslTr.Load(Path.Combine(PathForGlCheck, "XSLTFileRezultGl.xslt"))
            ElseIf fRup.EduForm = EduFormType.ASP Then
                xslTr.Load(Path.Combine(PathForGlCheck, "XSLTFileRezult_Asp.xslt"))
            ElseIf fRup.EduOrd_Int Then
                xslTr.Load(Path.Combine(PathForGlCheck, "XSLTFileRezult_IntOrd.xslt"))
            Else
                xslTr.Load(Path.Combine(PathForGlCheck, "XSLTFileRezultGl.xslt"))
            End If

            If (fRup.EduAsp = False And fRup.EduInt = False And fRup.EduOrd = False) Or fRup.OST >= 3.5 Then
                Me.Text = "Глобальная проверка УП(" & CStr(IIf(fRup.ShortFileNameWithoutExt = "", "УП без названия", fRup.ShortFileNameWithoutExt)) & ").html"
            Else
                Me.Text = "Проверка УП на соответствие ФГТ (" & CStr(IIf(fRup.ShortFileNameWithoutExt = "", "УП без названия", fRup.ShortFileNameWithoutExt)) & ").html"
            End If

            ' A single CurResult.xml is used when the plan has no profiles or the all-profile
            ' check is off. In that case, only WebBrowser1 shows anything.
            If fRup.PlanDS.ПланыПрофили.Rows.Count = 0 Or isCheckAllProf = False Then
                xmlDoc.Load(Path.Combine(PathForGlCheckResults, "CurResult.xml"))

                xmlwr = New XmlTextWriter(Path.Combine(PathForGlCheckResults, "CurResult.html"), System.Text.Encoding.Default)
                xslTr.Transform(CType(xmlDoc, IXPathNavigable), Nothing, xmlwr)
                xmlwr.Close()

                WebBrowser1.Navigate(Path.Combine(PathForGlCheckResults, "CurResult.html"))
                Exit Sub
            End If

            ' This is the exact complement of the test above, so it always holds when reached.
            If fRup.PlanDS.ПланыПрофили.Rows.Count > 0 And isCheckAllProf = True Then
                Dim i As Integer
                TabControlProf.TabPages.Clear()
                ' Profiles are walked by КодООП descending, and i starts at 1. Tab i reads
                ' CurResult{i}.xml, so the producer must number the files in this same order.
                For Each f As dsSOLBEFEN.ПланыПрофилиRow In fRup.PlanDS.ПланыПрофили.Select("", "КодООП DESC")
                    i += 1
                    Dim tp As New TabPage("Профиль " & CStr(i))
                    TabControlProf.TabPages.Add(tp)
                    Dim WebBrowser As New WebBrowser
                    tp.Controls.Add(WebBrowser)
                    WebBrowser.Dock = DockStyle.Fill
                    Dim xmlDocProf As New XmlDocument
                    xmlDocProf.XmlResolver = Nothing

                    ' The same compiled stylesheet is reused for every profile.
                    xmlDocProf.Load(Path.Combine(PathForGlCheckResults, "CurResult" & CStr(i) & ".xml"))

                    Dim xmlwrProf As New XmlTextWriter(Path.Combine(PathForGlCheckResults, "CurResult" & CStr(i) & ".html"), System.Text.Encoding.Default)
                    xslTr.Transform(CType(xmlDocProf, IXPathNavigable), Nothing, xmlwrProf)
                    xmlwrProf.Close()

                    WebBrowser.Navigate(Path.Combine(PathForGlCheckResults, "CurResult" & CStr(i) & ".html"))
                    ' Assumes every profile's КодООП exists in ООП. The tab is titled by the
                    ' programme's prefix, or by its ordinal when the prefix is empty.
                    If fRup.PlanDS.ООП.FindByКод(f.КодООП).Префикс = "" Then
                        tp.Text = "Профиль " & CStr(i)
                    Else
                        tp.Text = fRup.PlanDS.ООП.FindByКод(f.КодООП).Префикс
                    End If
                Next

            End If
        End If


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Prints the browser in the selected tab's first control. The cast sits outside the Try,
        ' so only the dialog call itself is guarded.
        Dim wb As WebBrowser = CType(TabControlProf.SelectedTab.Controls.Item(0), WebBrowser)

        Try
            wb.ShowPrintDialog()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ReadParamFromHTML()
        Dim IHTMLDoc As mshtml.IHTMLDocument2, IHTMLElems As mshtml.IHTMLElementCollection, i As Integer, numGroup As Integer
        ' Reads the live DOM of the page currently shown in WebBrowser1, which is the
        ' ErrResult.html loaded in distribute mode.
        IHTMLDoc = (WebBrowser1.Document.DomDocument)
        If Not IHTMLDoc Is Nothing Then
            IHTMLElems = IHTMLDoc.all
            IHTMLElems = IHTMLElems.tags("INPUT")
            If Not IHTMLElems Is Nothing Then
                Dim myCheck As mshtml.IHTMLElement
                For i = 0 To IHTMLElems.length - 1
                    myCheck = IHTMLElems.item(i, 0)
                    Try
                        ' IDs are expected as "y" plus a group number, for example "y12" gives
                        ' group 12. A missing or non-numeric ID falls back to group 0.
                        numGroup = CInt(Replace(CStr(myCheck.getAttribute("ID")), "y", ""))
                    Catch ex As Exception
                        numGroup = 0
                    End Try
                    ' An input whose value is "no" sets the group's flag to True, and any other
                    ' value sets it to False. Inputs sharing a group number overwrite each other,
                    ' so the last one wins.
                    fRup.ModulPlan.isNotConsidError(numGroup) = myCheck.getAttribute("value") = "no"
                Next i
            End If
        End If
    End Sub

End Class
