' A modal dialog that lists the specialties in a caller-supplied table and returns the chosen
' row's КодГОС in SpecCode. On load it adds a "База" column to that table, labelling each row
' basic or advanced from its ТипГОС. OK and double-click both take the focused row and close with
' OK, while Cancel leaves SpecCode untouched. Callers should read SpecCode only when DialogResult
' is OK.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Data.SqlClient
Imports SOLBEFEN

Public Class DialogSpecListSPO
    ''' <summary>
    ''' If no row is focused, this keeps its prior value (0 on a new dialog) even though the result
    ''' is OK.
    ''' </summary>
    Public SpecCode As Integer
    Dim MyRUP As CRUP
    Dim dt As DataTable

    Public Sub New(ByVal rup As CRUP, ByVal dt As DataTable)

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        MyRUP = rup
        Me.dt = dt
        ' Grid cells wrap and grow in height, so long names show in full without scroll bars.
        Dim rep = RepositoryItemMemoEdit1
        rep.AutoHeight = True
        rep.WordWrap = True ' enforces the wordwrap
        rep.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        rep.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        rep.ScrollBars = ScrollBars.None
        rep.AcceptsReturn = False
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim dr As DataRow = GridSpec.GetFocusedDataRow
        If Not dr Is Nothing Then
            SpecCode = dr.Item("КодГОС")
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DialogSpecListSPO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label2.Text = "Выберите подходящую специальность/профессию или введите другой шифр в листе Титул и повторите проверку. Если нужная специальность/профессия отсутствует в списке, сообщите об этом разработчикам."
        If dt Is Nothing Then Exit Sub
        Dim Vpo As Integer, Spo As Single, Obr, ТипГос As Integer
        ' The column is added to the caller's own DataTable object, so the caller sees it
        ' afterwards.
        dt.Columns.Add("База")
        Vpo = 0 : Spo = 0 : Obr = 0 : ТипГос = 0
        For Each dr As DataRow In dt.Rows
            ' Only the ТипГос output is used below. A value of 2 yields "углубленная" and any
            ' other value yields "базовая".
            GetParamOOPfromTypeGosLDB(Convert.ToInt32(dr("ТипГОС")), Vpo, Spo, ТипГос, Obr)
            dr("База") = If(ТипГос = 2, "углубленная", "базовая")
        Next

        GridSpecControl.DataSource = dt
    End Sub

    Private Sub GridSpec_DoubleClick(sender As Object, e As EventArgs) Handles GridSpec.DoubleClick
        Dim dr As DataRow = GridSpec.GetFocusedDataRow
        If Not dr Is Nothing Then
            SpecCode = GetValueIsDBNull(dr.Item("КодГОС"))
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
