''' <summary>
''' Adds quick search to a grid. Init must be called first to set the grid and its text and numeric
''' columns. Typing restarts the search from row 0, and the up and down buttons continue from the
''' active cell's row. An empty query does nothing; otherwise the first match found is selected.
''' </summary>
Public Class ucSearchMini

    Private GRID As FlexCell.Grid = Nothing
    Private txt_cl As Integer = 0
    Private num_cl As Integer = 0

    Public Sub Init(ByVal fGrid As FlexCell.Grid, ByVal SearchTextCol As Integer, ByVal SearchNumericCol As Integer)
        GRID = fGrid
        txt_cl = SearchTextCol
        num_cl = SearchNumericCol
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Search(0, 1)
    End Sub

    Private Sub bDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bDown.Click
        Search(GRID.ActiveCell.Row, 1)
    End Sub

    Private Sub bUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bUp.Click
        Search(GRID.ActiveCell.Row, -1)
    End Sub

    Private Sub Search(ByVal start As Integer, ByVal delta As Integer)
        With GRID
            Dim nam As String = txtSearch.Text
            If nam <> "" Then
                Dim n As Integer = 0

                'определяем тип колонки
                If Integer.TryParse(nam, n) Then
                    ' A query that parses as an integer is matched as a case-insensitive prefix of
                    ' the numeric column; any other query is matched as a substring of the text
                    ' column.
                    n = num_cl
                Else
                    n = txt_cl
                End If

                'определяем диапазон поиска
                Dim i As Integer = start + delta, found As Boolean = False
                'для начала ищем от текущей до конца таблицы
                Do
                    If i > .Rows - 1 Then i = 0  'зацикливаемся в начале/конце таблиц.
                    If i < 0 Then i = .Rows - 1

                    If n = num_cl Then
                        'числа ищем только в начале строки
                        found = Mid(.Cell(i, n).Text.ToLower, 1, nam.Length) = nam.ToLower
                    Else
                        'текст ищем в любом месте
                        found = .Cell(i, n).Text.ToLower.Contains(nam.ToLower)
                    End If

                    If found Then
                        .Range(i, n, i, n).SelectCells()
                        Exit Do
                    End If

                    i += delta
                    If i > .Rows - 1 Then i = 0 'зацикливаемся в начале/конце таблиц.
                    If i < 0 Then i = .Rows - 1

                Loop Until i = start
            End If
        End With
    End Sub

End Class
