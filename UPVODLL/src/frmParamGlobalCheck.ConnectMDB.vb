' Finds, in the Jet database Dat\CompetenceTbl.mdb, the state standard code (КодГОС) for the
' curriculum open in fRup, then reads that standard's cycle rows. ConnectMDB opens an OleDb
' connection and takes the specialty code and a standard type from the plan's ООП row and
' education form. It then sets KodGos either straight from КодООП (OST 3.5 and later) or by
' querying госМетрики with several spellings of the code, using study duration to choose between
' matches. If nothing matches and the plan's ООП is its active one, the user picks a specialty in
' DialogSpecList. That choice is written to fRup.MyPlanRow and RupDesigner's editors, and the
' lookup runs again.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports UPV.N3.Global
Imports UPV.N3.Компоненты
Imports System.IO
Imports System.Data.OleDb
Imports SOLBEFEN

Partial Public Class frmParamGlobalCheck
    Inherits Form


    ''' <summary>
    ''' Works on state held by fRup and RupDesigner.Form rather than on arguments or a return value;
    ''' errors are shown by message box and end the method.
    ''' </summary>
    Private Sub ConnectMDB()
        ' Для ConnectionString 'Provider=Microsoft.Jet.OLEDB.4.0;Data Source=myDB.mdb'
        Dim Provider As String = "Microsoft.Jet.OLEDB.4.0; "
        Dim FilePath As String = CorPath("Dat\CompetenceTbl.mdb")

        Dim ConnectionString As String
        Dim KodGos As String = ""
        Dim ShifrSpec As String
        Dim TypeGos As Integer = 0

        ' Cleared when the file is missing, so the Using block is skipped.
        Dim l As Boolean = True

        If Not File.Exists(FilePath) Then
            MsgBox("Отсутствует файл '" + FilePath + "'", MsgBoxStyle.Critical, "Ошибка")
            l = False
        End If

        If l Then
            ConnectionString = "Provider=" + Provider + "Data Source='" + FilePath + "'"

            ' Для DbConnection, DbDataAdapter, DataSet   'Data.OleDb'
            Using БазаМДБ As New OleDbConnection(ConnectionString)
                ' ----------------- Открываем базу ------------------------

                Try
                    БазаМДБ.Open()
                Catch ex As Exception
                    ' Every failure of Open is reported as an unregistered provider, whatever its
                    ' real cause.
                    MsgBox("Поставщик Microsoft.Jet.OLEDB.4.0 не зарегистрирован на локальном компьютере.")
                    БазаМДБ.Dispose()
                    Exit Sub
                End Try

                Try
                    ' FindByКод gives Nothing for an unknown key, so reading .Шифр throws and the
                    ' code becomes empty.
                    ShifrSpec = fRup.PlanDS.ООП.FindByКод(fRup.MyPlanRow.КодООП).Шифр
                Catch ex As Exception
                    ShifrSpec = ""
                End Try
                ' Maps education form to the ТипГОС value: 1→2, 2→1, 3→3; any other form leaves
                ' TypeGos at 0.
                Select Case fRup.EduForm
                    Case 1
                        TypeGos = 2
                    Case 2
                        TypeGos = 1
                    Case 3
                        TypeGos = 3
                End Select

                Try
                    Dim Links As String = ""
                    Dim _Shifr As String = ShifrSpec
                    Dim Lenght As Double = 0

                    ' For newer standards the plan's ООП key itself is the КодГОС and no query is
                    ' made; a null or zero КодООП falls through to the query.
                    If fRup.OST >= 3.5 And GetValueIsDBNull(fRup.MyPlanRow.КодООП) > 0 Then
                        KodGos = CStr(fRup.MyPlanRow.КодООП)
                    Else
                        ' Codes longer than six characters are also tried without separators, and
                        ' with a dot or underscore after the sixth character: 080100.62 gives
                        ' 080100.62, 080100_62 and 08010062.
                        If ShifrSpec.Length > 6 Then
                            _Shifr = ShifrSpec.Replace(".", "").Replace("_", "")
                            Links = " OR госМетрики.ШифрСпец = ? OR госМетрики.ШифрСпец = ?" _
                                + " OR госМетрики.ШифрСпец = ?"
                        End If

                        Dim Da As New OleDbDataAdapter("SELECT госМетрики.КодГОС, госМетрики.СрокОсвоения " + _
                            "FROM госМетрики WHERE((госМетрики.ШифрСпец = ?" + Links + ") AND госМетрики.ТипГОС = " + CStr(TypeGos) + ");", БазаМДБ)
                        ' OleDb binds ? parameters by position, so these calls must keep the order
                        ' of the placeholders in the WHERE clause.
                        Da.SelectCommand.Parameters.AddWithValue("?", ShifrSpec)
                        If Links <> "" Then
                            ' Insert(6, …) needs six characters left after stripping; a shorter
                            ' code throws and the outer Catch reports a read error.
                            Da.SelectCommand.Parameters.AddWithValue("?", _Shifr.Insert(6, "."))
                            Da.SelectCommand.Parameters.AddWithValue("?", _Shifr.Insert(6, "_"))
                            Da.SelectCommand.Parameters.AddWithValue("?", _Shifr)
                        End If

                        ' @@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
                        '        Создаем DataSet
                        ' @@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@

                        Dim Ds As New DataSet
                        Ds.Clear()
                        Da.Fill(Ds, "госМетрики")

                        If Ds.Tables("госМетрики").Rows.Count > 0 Then
                            For Each Row As DataRow In Ds.Tables("госМетрики").Rows
                                ' Among several matches, the row whose СрокОсвоения equals the
                                ' plan's duration wins: 4 years 6 months gives 4 + 6/12 = 4.5,
                                ' compared as text.
                                If Ds.Tables("госМетрики").Rows.Count > 1 Then
                                    Dim _Lenght As Double = 0.0
                                    _Lenght = GetValueIsDBNull(fRup.MyPlanRow("СрокОбучения")) + GetValueIsDBNull(fRup.MyPlanRow("СрокОбученияМесяцев")) / 12
                                    If Row("СрокОсвоения").ToString = _Lenght.ToString Then
                                        KodGos = Row("КодГОС").ToString
                                    End If
                                Else
                                    KodGos = Row("КодГОС").ToString
                                End If
                                ' The first row yielding a code ends the loop; several rows with
                                ' no duration match leave KodGos empty.
                                If KodGos <> "" Then
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    If KodGos = "" Then
                        ' The user is asked only when the plan's ООП is also its active one;
                        ' otherwise the cycle query runs with an empty key.
                        If GetValueIsDBNull(fRup.MyPlanRow("КодООП")) = GetValueIsDBNull(fRup.MyPlanRow("КодАктивногоООП")) Then
                            Dim dial As New DialogSpecList(fRup, CInt(IIf(fRup.OST >= 3.5, 3, 2)))
                            If dial.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ' The focused grid row is the chosen ООП; on Cancel nothing is
                                ' written and Lenght stays 0.
                                Dim Row As dsSOLBEFEN.ООПRow = DirectCast(TryCast(dial.GridSpecControl.MainView, GridView).GetFocusedDataRow, dsSOLBEFEN.ООПRow)
                                Dim title As String = ""
                                If Not Row Is Nothing Then
                                    ' EduForm 1 is labelled Специальность, others Направление;
                                    ' before OST 3.5 the code is followed by fRup.Title.SpecCode2.
                                    title = If(fRup.EduForm = 1, "Специальность ", "Направление ") + Row.Шифр + If(fRup.OST >= 3.5, "", fRup.Title.SpecCode2) + " " + Row.Название
                                    Lenght = GetValueIsDBNull(Row("СрокЛет")) + GetValueIsDBNull(Row("СрокМес")) / 12
                                    ' Both plan keys and the title change together, and the
                                    ' designer's editors are set to the same code and title.
                                    fRup.MyPlanRow.КодООП = Row.Код
                                    fRup.MyPlanRow.КодАктивногоООП = Row.Код
                                    fRup.MyPlanRow.Титул = title
                                    RupDesigner.Form.SpecCodeEdit.EditValue = fRup.MyPlanRow("КодООП")
                                    RupDesigner.Form.mSpecNameEdit.Text = title
                                End If
                            End If
                            dial.Dispose()

                            Try
                                ' Rereading from the plan row makes the retry use the newly chosen
                                ' specialty, or the old one after Cancel.
                                ShifrSpec = fRup.PlanDS.ООП.FindByКод(fRup.MyPlanRow.КодООП).Шифр
                            Catch ex As Exception
                                ShifrSpec = ""
                            End Try
                            Links = ""
                            _Shifr = ShifrSpec
                            If ShifrSpec.Length > 6 Then
                                _Shifr = ShifrSpec.Replace(".", "").Replace("_", "")
                                Links = " OR госМетрики.ШифрСпец = ? OR госМетрики.ШифрСпец = ?" _
                                    + " OR госМетрики.ШифрСпец = ?"
                            End If

                            Dim Da As New OleDbDataAdapter("SELECT госМетрики.КодГОС, госМетрики.СрокОсвоения " + _
                            "FROM госМетрики WHERE((госМетрики.ШифрСпец = ?" + Links + ") AND госМетрики.ТипГОС = " + CStr(TypeGos) + ");", БазаМДБ)
                            Da.SelectCommand.Parameters.AddWithValue("?", ShifrSpec)
                            If Links <> "" Then
                                Da.SelectCommand.Parameters.AddWithValue("?", _Shifr.Insert(6, "."))
                                Da.SelectCommand.Parameters.AddWithValue("?", _Shifr.Insert(6, "_"))
                                Da.SelectCommand.Parameters.AddWithValue("?", _Shifr)
                            End If

                            ' @@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
                            '        Создаем DataSet
                            ' @@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@

                            Dim Ds As New DataSet
                            Ds.Clear()
                            Da.Fill(Ds, "госМетрики")

                            If Ds.Tables("госМетрики").Rows.Count > 0 Then
                                For Each Row As DataRow In Ds.Tables("госМетрики").Rows
                                    If Ds.Tables("госМетрики").Rows.Count > 1 Then
                                        ' Unlike the first pass, durations are compared as Double
                                        ' values and against the chosen specialty's duration
                                        ' rather than the plan row's.
                                        If CDbl(Row("СрокОсвоения").ToString) = CDbl(Lenght.ToString) Then
                                            KodGos = Row("КодГОС").ToString
                                        End If
                                    Else
                                        KodGos = Row("КодГОС").ToString
                                    End If
                                    If KodGos <> "" Then
                                        Exit For
                                    End If
                                Next
                            End If
                        Else
                            l = False
                        End If
                    End If

                    ' Reads the cycles of the resolved standard; KodGos is passed as text, empty
                    ' when no standard was found.
                    Dim Da2 As New OleDbDataAdapter("SELECT госЦиклы.Шифр, госЦиклы.Название, госЦиклы.Компетенции " +
                                                    "FROM госЦиклы WHERE госЦиклы.КодГОС = ?;", БазаМДБ)
                    Da2.SelectCommand.Parameters.AddWithValue("?", KodGos)

                    ' @@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
                    '        Создаем DataSet
                    ' @@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@

                    Dim Ds2 As New DataSet
                    Ds2.Clear()
                    Da2.Fill(Ds2, "госЦиклы")
                    If Ds2.Tables("госЦиклы").Rows.Count > 0 Then
                        For Each Row As DataRow In Ds2.Tables("госЦиклы").Rows
                        Next
                    End If
                Catch ex As Exception
                    ' Leaving the Using block by Exit Sub still disposes the connection.
                    MsgBox("Произошла ошибка чтения. Данные не были загружены.", MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End Try

                ' Закрываем базу
                БазаМДБ.Close()
                БазаМДБ.Dispose()
            End Using
        End If
    End Sub

End Class
