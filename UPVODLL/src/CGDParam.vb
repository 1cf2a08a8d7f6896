' Shows configuration parameters in a FlexCell grid, one row per parameter, and writes edited
' values back to the parameter manager. The constructor lays out the header row and columns at
' once. Rows are then appended one parameter at a time, and values are copied back to the
' parameters by key. Each bulk change detaches the cell-change and row-change handlers, turns
' redraw off, and restores both afterwards. In the grid named "gridPosts", selecting a row also
' highlights the value cell of its paired row.
Imports FlexCell
Imports System.Math
Imports UPVODLL.CParamItem


Public Class CGDParam

    ''' <summary>
    ''' Parameter collection, indexed by key text when values are written back in SetValuestToParam.
    ''' </summary>
    Private myParamMng As CParamMng

    'Грид
    Private WithEvents fGrid As Grid

    ''' <summary>
    ''' The hidden lock column holds CStr(P.Locked) as text. The row-change handler compares it with
    ''' CStr(True) to pick the value cell colour.
    ''' </summary>
    Public ClLock As Integer = 1 'Столбец "Блокировано"
    Public ClValue As Integer = 2  'Столбец "Значение"
    Public ClName As Integer = 3  'Столбец "Наименование"
    Public ClKey As Integer = 4  'Столбец "Ключ"
    Public ClArea As Integer = 5  'Столбец общее/локальное
    ''' <summary>
    ''' Row 0 is the only header row, so setting Rows to RFirst removes every parameter row and
    ''' keeps the header.
    ''' </summary>
    Public RH As Integer = 0 'Ряд заголовков
    Public RFirst As Integer = 1 'Первый рабочий ряд


    ''' <summary>
    ''' RunDesigner runs at once and uses fGrid, so the grid must already exist.
    ''' </summary>
    Public Sub New(ByVal vParamMng As CParamMng, ByVal vFxGrid As Grid)
        myParamMng = vParamMng
        fGrid = vFxGrid
        RunDesigner()
    End Sub

    ''' <summary>
    ''' Only drops the references. The grid itself is left as it is.
    ''' </summary>
    Public Sub Dispose()
        myParamMng = Nothing
        fGrid = Nothing
    End Sub

    Public ReadOnly Property Grid() As Grid
        Get
            Return fGrid
        End Get
    End Property

#Region "Создание грида"

    ''' <summary>
    ''' Handlers are detached and redraw is off while the layout is rebuilt. Setting Rows to RFirst
    ''' discards any existing parameter rows. Cols = ClArea + 1 gives columns 0 to 5, where column 0
    ''' is the narrow row-arrow column.
    ''' </summary>
    Private Sub RunDesigner()

        Dim G As Grid = fGrid
        RemoveHandler_Grid()

        G.AutoRedraw = False
        G.Rows = RFirst

        G.FixedRows = 1
        G.Row(0).Height = 23
        G.Column(ClLock).Visible = False
        G.Cols = ClArea + 1

        G.Column(0).Width = 12
        G.DisplayRowArrow = True
        G.DisplayRowNumber = False
        G.DefaultFont = New Font("Tahoma", 8)

        G.Range(0, 0, RH, G.Cols - 1).Font = New Font("Arial", 9.0F)
        ' Each header "merge" covers a single cell, so in effect it only sets the caption and
        ' turns wrapping off.
        MergeCells(RH, ClValue, RH, ClValue, "Значение", False)
        G.Column(ClValue).Width = 250
        G.Column(ClValue).Alignment = CType(6, AlignmentEnum)

        MergeCells(RH, ClName, RH, ClName, "Параметр", False)
        With G.Column(ClName)
            .Width = 350
            .Alignment = CType(6, AlignmentEnum)
        End With

        MergeCells(RH, ClArea, RH, ClArea, "Область", False)
        With G.Column(ClArea)
            .Width = 70
            .Alignment = CType(6, AlignmentEnum)
        End With

        MergeCells(RH, ClKey, RH, ClKey, "Ключ", False)
        With G.Column(ClKey)
            .Width = 150
            .Alignment = CType(6, AlignmentEnum)
        End With

        G.DisplayFocusRect = False
        G.ExtendLastCol = False
        G.EnterKeyMoveTo = CType(1, MoveToEnum)
        ' Owner drawing makes the grid raise OwnerDrawCell, which paints the header background.
        G.DrawMode = DrawModeEnum.OwnerDraw

        G.AutoRedraw = True
        G.Refresh()

        AddHandler_Grid()
        G = Nothing
    End Sub


    ''' <summary>
    ''' The caption and wrap setting go on the top-left cell of the merged range.
    ''' </summary>
    Private Sub MergeCells(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal text As String, ByVal wrap_text As Boolean)
        Dim G As Grid = fGrid
        G.Range(r1, c1, r2, c2).Merge()
        G.Cell(r1, c1).Text = text
        G.Cell(r1, c1).WrapText = wrap_text
    End Sub


    ''' <summary>
    ''' Detaching the handlers stops removing rows from firing CellChange or RowColChange.
    ''' </summary>
    Public Sub Clear()

        Dim G As Grid = fGrid
        RemoveHandler_Grid()
        G.AutoRedraw = False

        G.Rows = RFirst
        G.AutoRedraw = True
        G.Refresh()

        AddHandler_Grid()
    End Sub


    ''' <summary>
    ''' Appends one row at index k, the old row count, because rows are zero-based. After Clear,
    ''' Rows is 1, so the first parameter lands in row 1 and Rows becomes 2.
    ''' </summary>
    Public Sub CreateAndFill_Row(ByVal P As CParamItem)
        Dim G As Grid = fGrid

        RemoveHandler_Grid()
        G.AutoRedraw = False

        Dim k As Integer = G.Rows
        G.Rows += 1

        G.Cell(k, ClValue).Text = P.Value
        G.Cell(k, ClName).Text = P.Name
        G.Cell(k, ClArea).Text = If(P.IsGlobal, "Глобально", "Локально")
        G.Cell(k, ClKey).Text = P.Key
        G.Cell(k, ClLock).Text = CStr(P.Locked)

        G.Cell(k, ClValue).WrapText = True
        G.Cell(k, ClName).WrapText = True
        G.Cell(k, ClKey).WrapText = True

        ' The tint starts after the value column because the value cell gets its own lock-based
        ' colour below.
        G.Range(k, ClValue + 1, k, G.Cols - 1).BackColor = If(P.IsGlobal, Color.LemonChiffon, Color.White)
        ' AutoFit comes after the texts and wrap flags are set, so the row height matches the
        ' wrapped text.
        G.Row(k).AutoFit()

        ' Only the value cell can become editable, and only when the parameter is unlocked. The
        ' other columns are always read-only.
        G.Cell(k, ClValue).Locked = P.Locked
        G.Cell(k, ClValue).BackColor = If(P.Locked, Color.Gainsboro, cPaleGreen)
        G.Cell(k, ClName).Locked = True
        G.Cell(k, ClArea).Locked = True
        G.Cell(k, ClKey).Locked = True
        G.Cell(k, ClLock).Locked = True

        G.Cell(k, ClKey).ForeColor = Color.DarkBlue

        G.AutoRedraw = True
        G.Refresh()

        AddHandler_Grid()
        G = Nothing
    End Sub


    ''' <summary>
    ''' Walks every parameter row, finds the item by the text in its key column, and assigns the
    ''' edited value text. If an assignment throws, that row is skipped and the loop continues.
    ''' </summary>
    Public Sub SetValuestToParam()
        For i As Integer = 1 To fGrid.Rows - 1

            Dim P As CParamItem = myParamMng(fGrid.Cell(i, ClKey).Text)
            Try
                P.Value = fGrid.Cell(i, ClValue).Text
            Catch ex As Exception

            End Try

        Next i
    End Sub


    ''' <summary>
    ''' Despite the name, this adds no row. It searches the key column, focuses the value cell of
    ''' each match, and returns True if any row matched. The loop does not stop at a match, so with
    ''' duplicate keys the last one gets focus.
    ''' </summary>
    Public Function CreateAndFill_Row(ByVal sKey As String) As Boolean
        CreateAndFill_Row = False
        For i As Integer = 1 To fGrid.Rows - 1

            If fGrid.Cell(i, ClKey).Text = sKey Then
                CreateAndFill_Row = True
                fGrid.Cell(i, ClValue).SetFocus()
            End If

        Next i

    End Function


    Private Sub fGrid_CellChange(ByVal Sender As Object, ByVal e As Grid.CellChangeEventArgs) Handles fGrid.CellChange

    End Sub


    ''' <summary>
    ''' Only header rows (index below RFirst) get a WhiteSmoke background. Parameter rows are left
    ''' to the grid's own drawing.
    ''' </summary>
    Private Sub fGrid_OwnerDrawCell(ByVal Sender As Object, ByVal e As Grid.OwnerDrawCellEventArgs) Handles fGrid.OwnerDrawCell
        If e.Row < RFirst Then
            e.Graphics.FillRectangle(Brushes.WhiteSmoke, e.Bounds)
        End If
    End Sub


    ''' <summary>
    ''' Paired with RemoveHandler_Grid around each bulk update so events fire only for user actions.
    ''' </summary>
    Private Sub AddHandler_Grid()
        AddHandler fGrid.CellChange, AddressOf fGrid_CellChange
        AddHandler fGrid.RowColChange, AddressOf fGrid_RowColChange
    End Sub

    Private Sub RemoveHandler_Grid()
        RemoveHandler fGrid.CellChange, AddressOf fGrid_CellChange
        RemoveHandler fGrid.RowColChange, AddressOf fGrid_RowColChange
    End Sub

    ''' <summary>
    ''' Zero shows as an empty cell. For example, 5 gives "5" and 0 gives "" because CBool(0) is
    ''' False.
    ''' </summary>
    Public Sub SetIntValueInCell(ByVal cell As Cell, ByVal iVal As Integer)
        cell.Text = If(CBool(iVal), CStr(iVal), "")
    End Sub


    ''' <summary>
    ''' Same rule for Single: 0.0 gives "", while 0.5 gives "0.5" because any nonzero value converts
    ''' to True.
    ''' </summary>
    Public Sub SetSngValueInCell(ByVal cell As Cell, ByVal iVal As Single)
        cell.Text = If(CBool(iVal), CStr(iVal), "")
    End Sub

#End Region

#Region "Подсветка строки параметра"

    ''' <summary>
    ''' Runs only for the grid named "gridPosts". Each position-title key is mapped to its
    ''' person-name key and back. For example, selecting the row keyed "sRector" gives
    ''' "sRectorDolgn", so both value cells turn turquoise.
    ''' </summary>
    Private Sub fGrid_RowColChange(ByVal Sender As Object, ByVal e As Grid.RowColChangeEventArgs) Handles fGrid.RowColChange

        If fGrid.Name <> "gridPosts" Then
            Exit Sub
        End If


        Dim sKey As String = fGrid.Cell(e.Row, ClKey).Text
        Dim sOtherKey As String = ""

        Select Case sKey

            Case "sDopDolgn1"
                sOtherKey = "sDopName1"

            Case "sDopDolgn2"
                sOtherKey = "sDopName2"

            Case "sDopDolgn3"
                sOtherKey = "sDopName3"

            Case "sDopDolgn4"
                sOtherKey = "sDopName4"

            Case "sDopDolgn5"
                sOtherKey = "sDopName5"

            Case "sDopDolgn6"
                sOtherKey = "sDopName6"

            Case "sDopDolgn7"
                sOtherKey = "sDopName7"

            Case "sDopDolgn8"
                sOtherKey = "sDopName8"

            Case "sRectorDolgn"
                sOtherKey = "sRector"

            Case "sProrectorUMRDolgn"
                sOtherKey = "sProrectorUMR"

            Case "sNachUMUDolgn"
                sOtherKey = "sNachUMU"

            Case "sDekanDolgn"
                sOtherKey = "sDekan"

            Case "sZavKafDolgn"
                sOtherKey = "sZavKaf"

            Case "sZavMagDolgn"
                sOtherKey = "sZavMag"

            Case "sRukMagPrDolgn"
                sOtherKey = "sRukMagPr"

            Case "sZavAspDolgn"
                sOtherKey = "sZavAsp"

                '--------------------------

            Case "sDopName1"
                sOtherKey = "sDopDolgn1"

            Case "sDopName2"
                sOtherKey = "sDopDolgn2"

            Case "sDopName3"
                sOtherKey = "sDopDolgn3"

            Case "sDopName4"
                sOtherKey = "sDopDolgn4"

            Case "sDopName5"
                sOtherKey = "sDopDolgn5"

            Case "sDopName6"
                sOtherKey = "sDopDolgn6"

            Case "sDopName7"
                sOtherKey = "sDopDolgn7"

            Case "sDopName8"
                sOtherKey = "sDopDolgn8"

            Case "sRector"
                sOtherKey = "sRectorDolgn"

            Case "sProrectorUMR"
                sOtherKey = "sProrectorUMRDolgn"

            Case "sNachUMU"
                sOtherKey = "sNachUMUDolgn"

            Case "sDekan"
                sOtherKey = "sDekanDolgn"

            Case "sZavKaf"
                sOtherKey = "sZavKafDolgn"

            Case "sZavMag"
                sOtherKey = "sZavMagDolgn"

            Case "sRukMagPr"
                sOtherKey = "sRukMagPrDolgn"

            Case "sZavAsp"
                sOtherKey = "sZavAspDolgn"

                '-------------------------

            Case "sDopName9"
                sOtherKey = "sDopDolgn9"

            Case "sDopName10"
                sOtherKey = "sDopDolgn10"

            Case "sDopName11"
                sOtherKey = "sDopDolgn11"

            Case "sDopName12"
                sOtherKey = "sDopDolgn12"

            Case "sDopName13"
                sOtherKey = "sDopDolgn13"

            Case "sDopName14"
                sOtherKey = "sDopDolgn14"

            Case "sDopName15"
                sOtherKey = "sDopDolgn15"


        End Select

        fGrid.AutoRedraw = False
        ' Every value cell is first reset to its normal colour, so the previous pair's highlight
        ' is cleared before a new one is drawn.
        For r As Integer = 1 To fGrid.Rows - 1
            fGrid.Cell(r, ClValue).BackColor = If(fGrid.Cell(r, ClLock).Text = CStr(True), Color.Gainsboro, cPaleGreen)
        Next r
        ' An empty partner key means the selected row has no pair, so only the reset above
        ' applies.
        If sOtherKey <> "" Then
            For i As Integer = 1 To fGrid.Rows - 1
                If fGrid.Cell(i, ClKey).Text = sOtherKey Then
                    fGrid.Cell(i, ClValue).BackColor = Color.Turquoise
                    fGrid.Cell(e.Row, ClValue).BackColor = Color.Turquoise
                    ' Only the first row with the partner key is highlighted.
                    Exit For
                End If
            Next i
        End If

        fGrid.AutoRedraw = True
        fGrid.Refresh()

    End Sub

#End Region


End Class
