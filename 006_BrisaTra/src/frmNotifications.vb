' Adjusts this form's title and colours each time it loads.
Option Strict On
Option Explicit On

Public Class frmNotifications

    Private Sub frmNotifications_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The designer's title text ends up between APP_NAME and BusName.
        Me.Text = APP_NAME + ". " + Me.Text & ": " & BusName
        setFormControlsColour(Me, True)

    End Sub

End Class
