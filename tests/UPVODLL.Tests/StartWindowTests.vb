''' <summary>The start window (SplashScreenStart) as the plan editor's start shows it.</summary>
Public Class StartWindowTests
    ''' <summary>With no server set, the settings menu offers to set up the connection.</summary>
    <Fact>
    Public Sub ConnectMenu_AsksToSetUpWithNoServer()
        Using start As New SplashScreenStart()
            start.Show()
            Dim item As ToolStripMenuItem = CType(GetType(SplashScreenStart).GetProperty("tsmiConnect", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(start), ToolStripMenuItem)
            Assert.Equal("Настроить подключение", item.Text)
        End Using
    End Sub
End Class
