''' <summary>
''' Dialog window whose only handled event closes it from its button.
''' </summary>
Public Class Hilfe
    Private Sub Button_Schliessen_Click(sender As Object, e As EventArgs) Handles Button_Schliessen.Click
        Me.Close()
    End Sub
End Class
