''' <summary>
''' Each button passes the EULA value "1" (agree) or "0" (decline) under the Syslog key to
''' Funktionen.Registry_Write_Value_User, then closes the form.
''' </summary>
Public Class EULA
    Private Sub Button_Agree_Click(sender As Object, e As EventArgs) Handles Button_Agree.Click
        Funktionen.Registry_Write_Value_User("Software\Garnono Soldevel\Syslog", "EULA", "1")

        Me.Close()
    End Sub

    Private Sub Button_NoAgree_Click(sender As Object, e As EventArgs) Handles Button_NoAgree.Click
        Funktionen.Registry_Write_Value_User("Software\Garnono Soldevel\Syslog", "EULA", "0")

        Me.Close()
    End Sub
End Class
