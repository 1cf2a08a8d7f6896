' Save dialog for a CRUP plan that lets the user pick where the plan goes: the application folder,
' two network folders read from the plan's parameters, a folder the user browses to, or the
' database marker "[DB]". The constructor sets the default name and the first checked option from
' where the plan was last stored. SetMainPath works out the base folder from the plan's form of
' study, refills the year-folder combo, and relabels the path options. The radio button and combo
' handlers call it again whenever the choice changes. After the dialog closes, callers read
' FullFileName, FileName, SelectedPath and ActionCode.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO

Public Class DialogSaveFile
    Public RUP As CRUP = Nothing
    Public ActionCode As Integer
    Public DefFileName As String
    Sub New(ByVal vRup As CRUP, ByVal inDB As Boolean)
        RUP = vRup
        ' Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()
        ActionCode = 0
        If Not RUP.EduVPO Then
            gbUroven.Visible = False
        End If


        If RUP.FileName = "" Then DefFileName = RUP.DefNewPlanName() Else DefFileName = RUP.ShortFileNameWithoutExt

        ' In offline mode the database target cannot be chosen.
        If OfflineDB Then rbDB.Enabled = False : inDB = False

        SetMainPath()

        Dim s As String = ""
        ' s is the folder of the current file; a plan held in the database gives "[DB]", which is
        ' not a real folder, so it falls back to the desktop.
        If RUP.FileName <> "" Then s = Path.GetDirectoryName(RUP.FullFileName)
        If RUP.FileName <> "" And s <> "[DB]" And s <> "" And s <> "\" Then
            rbPathUsers.Text = Path.GetDirectoryName(RUP.FullFileName)
        Else
            rbPathUsers.Text = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        End If

        If OfflineDB Then
            If RUP.FileName = "" Then rbPathMain.Checked = True Else rbPathUsers.Checked = True
        Else
            ' Online, a new plan or one already held in the database defaults to the database
            ' target.
            If RUP.FileName = "" Or s = "[DB]" Or s = "" Or s = "\" Then rbDB.Checked = True Else rbPathUsers.Checked = True
        End If
    End Sub
    Private Sub DialogSaveFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If RUP.EduVPO Then
            If RUP.EduBak Then rbBakalavr.Checked = True
            If RUP.EduMag Then rbMagistr.Checked = True
            If RUP.EduSpec Then rbSpecialist.Checked = True
        End If

        ' The name is stripped of invalid characters before it is shown; FileName strips it again
        ' when read, because the user may type them.
        txtFileName.Text = Main.CleanInvalidChars(DefFileName)

        lblFileExt.Text = RUP.FileExt()
    End Sub

#Region "Properties"
    Public ReadOnly Property FullFileName() As String
        Get
            ' With the database target this gives "[DB]\name.ext" rather than a disk path.
            Return SelectedPath() & "\" & FileName()
        End Get
    End Property

    Public ReadOnly Property FileName() As String
        Get
            Return Main.CleanInvalidChars(txtFileName.Text) & RUP.FileExt
        End Get
    End Property

    Public ReadOnly Property SelectedPath() As String
        Get
            'если путь приложения
            If rbPathMain.Checked Then Return rbPathMain.Text
            If rbNetPathServer.Checked Then Return rbNetPathServer.Text
            If rbNetPathUO.Checked Then Return rbNetPathUO.Text
            'если путь выбранный пользователем
            If rbPathUsers.Checked Then Return rbPathUsers.Text
            If rbDB.Checked Then Return "[DB]"
            Return Nothing
        End Get
    End Property
#End Region
    ''' <summary>
    ''' The three base-path buttons are in both handler lists, so each change to them rebuilds the
    ''' path and also updates the enabled state and colour.
    ''' </summary>
    Private Sub SelectFolderAndFileExt(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbYearFolder.CheckedChanged, rbRoot.CheckedChanged, rbPathMain.CheckedChanged, rbNetPathUO.CheckedChanged, rbNetPathServer.CheckedChanged
        SetMainPath()
    End Sub
    Private Sub SelectPath(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPathUsers.CheckedChanged, rbDB.CheckedChanged, rbPathMain.CheckedChanged, rbNetPathUO.CheckedChanged, rbNetPathServer.CheckedChanged
        GroupBoxFolder.Enabled = (rbPathMain.Checked Or rbNetPathServer.Checked Or rbNetPathUO.Checked)
        ' Both the button being unchecked and the one being checked raise the event, so the old
        ' highlight is cleared.
        sender.BackColor = If(sender.Checked, Color.LightGreen, Color.Transparent)
        If RUP.EduVPO Then gbUroven.Enabled = Not rbDB.Checked
    End Sub

    Private Sub ComboBoxYears_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxYears.SelectedValueChanged
        ' Checking rbYearFolder already reruns SetMainPath through its own handler, so the direct
        ' call is only needed when it is already checked.
        If Not rbYearFolder.Checked Then rbYearFolder.Checked = True Else SetMainPath()
    End Sub
    Private Sub btnSelectUsersFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectUsersFolder.Click
        Dim dlg As New FolderBrowserDialog() 'создаем диалог выбора папки
        dlg.Description = "Укажите папку для сохранения файла плана"
        dlg.SelectedPath = rbPathUsers.Text
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            rbPathUsers.Text = dlg.SelectedPath
            If Not rbPathUsers.Checked Then rbPathUsers.Checked = True
        End If
    End Sub

    Private Sub SetMainPath()
        Dim s As String = AppPath()
        Dim netPath As String = RUP.ParamMng?("sNetPath")?.Value
        Dim uoPath As String = RUP.ParamMng?("sUOPath")?.Value


        Dim p1 As String = ""

        ' The subfolder is chosen by checking ZaochF first, then OST, then EduForm; for example,
        ' EduForm 2 gives "\MPlany". An EduForm not listed leaves p1 empty, so the base folder
        ' itself is used.
        If RUP.ZaochF Then : p1 = "\ZPlany"
        ElseIf RUP.OST >= 3.5 Then : p1 = "\VOPlany"
        Else
            Select Case RUP.EduForm
                Case 1 : p1 = "\IPlany"
                Case 2, 3 : p1 = "\MPlany"
                Case 7, 10, 11, 12 : p1 = "\APlany"
            End Select
        End If

        Dim s1 As String = s & p1
        If Not Directory.Exists(s1) Then s1 = AppPath()
        Dim d1 As String = s

        If rbNetPathUO.Checked Then s1 = uoPath & p1 : d1 = uoPath
        If rbNetPathServer.Checked Then s1 = netPath & p1 : d1 = netPath
        ' A missing folder falls back first to the selected base without the subfolder, then to
        ' the application folder. For example, if the server share has no "\MPlany", the share
        ' root is used.
        If Not Directory.Exists(s1) Then
            If Directory.Exists(d1) Then
                s1 = d1
            Else
                s1 = AppPath()
            End If
        End If
        ' Keeps the current year so it can be selected again after the list is rebuilt.
        Dim d As String = ComboBoxYears.Text
        Dim iCountDir As String() = Directory.GetDirectories(s1)
        ComboBoxYears.Items.Clear()
        For i As Integer = 1 To iCountDir.Length Step 1
            ' FileInfo is used here only to take the last part of the directory path as its name.
            Dim dirInfo As New IO.FileInfo(iCountDir(i - 1))
            ComboBoxYears.Items.Add(dirInfo.Name)
            If dirInfo.Name = d Then
                ' The handler is detached so that setting Text does not call SetMainPath again
                ' while the list is still being built.
                RemoveHandler ComboBoxYears.SelectedValueChanged, AddressOf Me.ComboBoxYears_SelectedValueChanged
                ComboBoxYears.Text = dirInfo.Name
                AddHandler ComboBoxYears.SelectedValueChanged, AddressOf Me.ComboBoxYears_SelectedValueChanged
            End If
        Next i
        If rbYearFolder.Checked And ComboBoxYears.Text <> "" Then s1 = s1 & "\" & ComboBoxYears.Text

        ' The checked option shows the full resolved path. The other options show their base plus
        ' the subfolder, or a "path not set" message and are disabled when their parameter is
        ' empty.
        If rbPathMain.Checked Then s = s1 : rbPathMain.Text = s : rbNetPathUO.Text = If(uoPath <> "", uoPath & p1, "Не указан путь к ресурсу учебного отдела") : rbNetPathUO.Enabled = CBool(If(uoPath = "", 0, 1)) : rbNetPathServer.Text = If(netPath <> "", netPath & p1, "Не указан путь к ресурсу основного сервера") : rbNetPathServer.Enabled = CBool(If(netPath = "", 0, 1))
        If rbNetPathUO.Checked Then rbNetPathUO.Text = s1 : rbNetPathServer.Text = If(netPath <> "", netPath & p1, "Не указан путь к ресурсу основного сервера") : rbNetPathServer.Enabled = CBool(If(netPath = "", 0, 1)) : rbPathMain.Text = AppPath() & p1
        If rbNetPathServer.Checked Then rbNetPathUO.Text = If(uoPath <> "", uoPath & p1, "Не указан путь к ресурсу учебного отдела") : rbNetPathUO.Enabled = CBool(If(uoPath = "", 0, 1)) : rbNetPathServer.Text = s1 : rbPathMain.Text = AppPath() & p1

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' ActionCode 0 means the dialog was cancelled.
        ActionCode = 0
        Me.Close()
    End Sub

    Private Sub cmdDefName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefName.Click
        ' This puts back the generated default name; invalid characters are removed later, when
        ' FileName is read.
        txtFileName.Text = RUP.DefNewPlanName
    End Sub
End Class
