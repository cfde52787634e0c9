Module Module1

    ' The edition: 1 is the full edition, any other value the limited one.
    Public type As Integer

    Sub Main()
        Application.Run(New Form1)
    End Sub

End Module
