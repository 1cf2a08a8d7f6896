''' <summary>Runs a job of the plan editor while each modal form it shows is handed to answer (or closed), as a user would answer it.</summary>
Public Module ModalForms
    Public Function Answering(Of T)(job As Func(Of T), Optional answer As Action(Of Form) = Nothing) As T
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal Then
                                           If answer Is Nothing Then f.Close() Else answer(f)
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            Return job()
        Finally
            timer.Dispose()
        End Try
    End Function
End Module
