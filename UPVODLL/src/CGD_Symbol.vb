' Ties one symbol to one toolbar button so that clicking the button inserts that symbol into the
' designer's cells. The constructor stores the symbol, the button and the designer, then sets how
' the button looks. The Click handler is wired through WithEvents on the same button field.
Imports Microsoft.VisualBasic.ApplicationServices

Public Class CGD_Symbol
    Dim symb As CSymbol
    WithEvents ftsButton As System.Windows.Forms.ToolStripButton
    Dim PDes As CGDGyp

    Public Sub New(symbol As CSymbol, vtsButton As System.Windows.Forms.ToolStripButton, vtsButtonKey As String, par_designer As CGDGyp)
        symb = symbol
        ftsButton = vtsButton
        PDes = par_designer
        ' Visibility is set to True first, so a reused button ends up hidden only when the symbol
        ' code is 17.
        ftsButton.Visible = True
        If symbol.Code = 17 Then ftsButton.Visible = False
        SetButtonText(vtsButtonKey)
    End Sub
    Public Sub SetButtonText(vtsButtonKey As String)

        ftsButton.Text = symb.Symbol
        ' The key is shown in quotes after the name, so key "F" gives Name (клавиша "F").
        ftsButton.ToolTipText = symb.Name & " (клавиша """ & vtsButtonKey & """)"
        ftsButton.Font = New Font(symb.FontName, 9, FontStyle.Bold)
    End Sub
    Public ReadOnly Property Symbol As CSymbol
        Get
            Return symb
        End Get
    End Property
    Public ReadOnly Property tsButton As System.Windows.Forms.ToolStripButton
        Get
            Return ftsButton
        End Get
    End Property
    Public ReadOnly Property tParentDesigner As CGDGyp
        Get
            Return PDes
        End Get
    End Property
    Private Sub tsbSYMBOL_Click(sender As System.Object, e As System.EventArgs) Handles ftsButton.Click

        ' Sends the symbol's Code, not its display text, with a second argument of 0.
        PDes.InsertSymbolInCells(symb.Code, 0)
    End Sub
End Class
