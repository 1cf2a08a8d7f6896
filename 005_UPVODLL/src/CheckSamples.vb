''' <summary>
''' Base of the checks of a plan against its individual plans (clMINOTIX).
''' </summary>
Public MustInherit Class CheckSamples

End Class
