' Builds a checkable list of course numbers from 1 to a count, reports which are checked and sets
' check marks.
Imports System.Windows.Forms

Public Class ucListCourses

    Sub Init(ByVal CountC As Integer)
        lstCourses.Clear()
        Dim itmC As ListViewItem = Nothing
        ' A count of 0 or less leaves the list empty.
        For iCourse As Integer = 1 To CountC
            itmC = New ListViewItem("Курс " + iCourse.ToString)
            ' Tag keeps the course number that ListC and CheckCourse read back.
            itmC.Tag = iCourse
            lstCourses.Items.Add(itmC)
        Next
    End Sub

    Public ReadOnly Property ListC() As List(Of Integer)
        Get
            Dim _ListC As New List(Of Integer)
            For Each ic As ListViewItem In lstCourses.Items
                If ic.Checked Then
                    _ListC.Add(CInt(ic.Tag))
                End If
            Next
            Return _ListC
        End Get
    End Property

    Public Sub CheckCourse(Optional ByVal nC As Integer = 0, Optional ByVal check As Boolean = True)
        For Each ic As ListViewItem In lstCourses.Items
            ' An nC of 0 or less sets every item; otherwise only the item tagged nC changes, e.g.
            ' nC=3 touches just the third.
            If Not (nC > 0 And CInt(ic.Tag) <> nC) Then ic.Checked = check
        Next
    End Sub
End Class
