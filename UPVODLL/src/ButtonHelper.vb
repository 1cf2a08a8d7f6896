' Hosts a fixed set of extra controls inside a DevExpress lookup editor's popup window. On each
' popup they are added to the popup form and laid out right to left on the row of its CloseButton.
' On close they are detached again, so the next popup can re-add them. A SizeChanged handler is
' hooked on the first popup and again after each style change; it shifts the controls by the
' form's change in size, so they keep their distance from the right and bottom edges.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraEditors

Public Class ButtonHelper

    ''' <summary>
    ''' Chains to the repository-item constructor with the editor's Properties, then also listens
    ''' for the editor's style changes.
    ''' </summary>
    Public Sub New(ByVal editor As LookUpEdit, ByVal controls() As Control)
        Me.New(editor.Properties, controls)
        AddHandler editor.StyleChanged, AddressOf editor_StyleChanged
        AddHandler editor.Disposed, AddressOf editor_Disposed
    End Sub

    Public Sub New(ByVal ri As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, ByVal controls() As Control)
        AddHandler ri.Disposed, AddressOf ri_Disposed
        AddHandler ri.Popup, AddressOf ri_Popup
        AddHandler ri.Closed, AddressOf ri_Closed
        _controls = New List(Of Control)()
        Dim i As Integer = 0
        For Each c As Control In controls
            ' Math.Min picks i - 1, which is read after the increment, so controls get tab indices
            ' 0, 1, 2 in array order. On the first pass Increment returns 1 and i - 1 is 0.
            c.TabIndex = Math.Min(System.Threading.Interlocked.Increment(i), i - 1)
            _controls.Add(c)
        Next c
        ButtonWidth = 70
    End Sub
    Private _ButtonWidth As Int32
    Public Property ButtonWidth() As Int32
        Set(ByVal value As Int32)
            _ButtonWidth = value
        End Set
        Get
            Return _ButtonWidth
        End Get
    End Property

    ''' <summary>
    ''' Detaching every control from the popup lets AddButtons add them to the next popup form.
    ''' </summary>
    Private Sub ri_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs)
        For Each c As Control In _controls
            c.Parent = Nothing
        Next c
    End Sub

    Private Sub editor_Disposed(ByVal sender As Object, ByVal e As EventArgs)
        AddHandler (TryCast(sender, LookUpEdit)).Disposed, AddressOf editor_Disposed
        AddHandler (TryCast(sender, LookUpEdit)).StyleChanged, AddressOf editor_StyleChanged
    End Sub

    Private Sub editor_StyleChanged(ByVal sender As Object, ByVal e As EventArgs)
        OnStyleChanged()
    End Sub

    ''' <summary>
    ''' Only sets a flag; the next popup then hooks SizeChanged on its form.
    ''' </summary>
    Public Sub OnStyleChanged()
        needInitialize = True
    End Sub

    ''' <summary>
    ''' AddButtons records the form size that FormOnSizeChanged later uses as its baseline, then
    ''' UpdateButtons lays the controls out.
    ''' </summary>
    Private Sub ri_Popup(ByVal sender As Object, ByVal e As EventArgs)
        Dim form As Control = (DirectCast(sender, DevExpress.Utils.Win.IPopupControl)).PopupWindow
        If needInitialize Then
            AddHandler form.SizeChanged, AddressOf FormOnSizeChanged
            needInitialize = False
        End If
        AddButtons(form)
        UpdateButtons(form)
    End Sub

    Private Sub ri_Disposed(ByVal sender As Object, ByVal e As EventArgs)
        RemoveHandler (TryCast(sender, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)).Disposed, AddressOf ri_Disposed
        RemoveHandler (TryCast(sender, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)).Popup, AddressOf ri_Popup
        RemoveHandler (TryCast(sender, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)).Closed, AddressOf ri_Closed
    End Sub

    Private ReadOnly _controls As List(Of Control)


    Private needInitialize As Boolean = True

    Private _size As Size

    Public Sub AddButtons(ByVal form As Control)
        form.Controls.AddRange(_controls.ToArray())
        _size = form.Size
    End Sub

    ''' <summary>
    ''' Each control is made 90 wide with the CloseButton's top and height, and they are placed
    ''' leftward from the form's right edge with 20 pixels right of each. A form width of 400 puts
    ''' the first at x 290 and the second at x 180. The form must hold a CloseButton, since an empty
    ''' result from FindYAndHeight makes locY(1) throw.
    ''' </summary>
    Public Sub UpdateButtons(ByVal form As Control)
        If _controls.Count = 0 Then
            Return
        End If
        Dim summaryWidth As Integer = 0
        Dim locY As List(Of Int32) = FindYAndHeight(form.Controls)
        For Each ctrl As Control In _controls
            ctrl.Size = New System.Drawing.Size(90, locY(1))
            summaryWidth += ctrl.Size.Width + 20
            ctrl.Location = New Point(form.Width - summaryWidth, locY(0))
        Next
    End Sub
    ''' <summary>
    ''' Returns Y then Height of the first CloseButton in the collection, or an empty list when
    ''' there is none.
    ''' </summary>
    Private Function FindYAndHeight(ByVal collection As Control.ControlCollection) As List(Of Int32)
        Dim lst As New List(Of Int32)
        For Each elem As Control In collection
            If TypeOf elem Is CloseButton Then
                lst.Add(elem.Location.Y)
                lst.Add(elem.Size.Height)
                Exit For
            End If
        Next elem
        Return lst
    End Function

    ''' <summary>
    ''' Moves each control by the change in width and height since the last recorded size. A form
    ''' going from 400x300 to 450x320 moves a control at (290, 270) to (340, 290). The new size then
    ''' becomes the baseline.
    ''' </summary>
    Private Sub FormOnSizeChanged(ByVal sender As Object, ByVal eventArgs As EventArgs)
        Dim f As Control = TryCast(sender, DevExpress.XtraEditors.Popup.PopupBaseForm)
        For Each c As Control In _controls
            c.Location = New Point(c.Location.X - _size.Width + f.Width, c.Location.Y - _size.Height + f.Height)
        Next c
        _size = CType(f, Form).Size
    End Sub

End Class
