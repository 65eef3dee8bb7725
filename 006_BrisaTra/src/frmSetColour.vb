''' <summary>
''' Shows the current default colour beside a pending new one and lets the user pick a replacement
''' with a colour dialog or reset it to 185, 209, 234. The rgb fields always mirror newColour
''' because showNewcolour copies its channels into them whenever newColour changes. Apply saves
''' those fields under "FormSettings", sets defColour and closes the form.
''' </summary>
Public Class frmSetColour
    Dim rgbR As Integer = 185
    Dim rgbG As Integer = 209
    Dim rgbB As Integer = 234

    Dim newColour As Color

    Private Sub frmSetColour_Load(sender As Object, e As EventArgs) Handles Me.Load

        Call retrieve_DefColour(rgbR, rgbG, rgbB)
        TB_DefCol.BackColor = defColour
        TB_DefCol.Text = "RGB: " & rgbR & ", " & rgbG & ", " & rgbB
        newColour = defColour
        showNewcolour()
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName

    End Sub

    Private Sub ButGetCol_Click(sender As Object, e As EventArgs) Handles ButGetCol.Click
        Dim ColDia = New ColorDialog

        With ColDia
            .AnyColor = True
            ' The dialog starts from the saved default, not the pending colour; Cancel leaves
            ' newColour unchanged.
            .Color = defColour
            .FullOpen = True
            If .ShowDialog = DialogResult.OK Then
                newColour = .Color
                showNewcolour()
            End If

            .Dispose()
        End With

    End Sub

    Private Sub ButApply_Click(sender As Object, e As EventArgs) Handles ButApply.Click
        ' These fields hold the pending colour's channels, as showNewcolour set them.
        Call Set_RegistryKey("rgbR", rgbR, "FormSettings")
        Call Set_RegistryKey("rgbG", rgbG, "FormSettings")
        Call Set_RegistryKey("rgbB", rgbB, "FormSettings")

        defColour = newColour

        Me.Close()

    End Sub

    Private Sub ButReset_Click(sender As Object, e As EventArgs) Handles ButReset.Click
        ' These are the same values as the field initialisers.
        newColour = Color.FromArgb(185, 209, 234)
        showNewcolour()
    End Sub

    Private Sub showNewcolour()
        TB_NewCol.BackColor = newColour
        rgbR = newColour.R
        rgbG = newColour.G
        rgbB = newColour.B
        TB_NewCol.Text = "RGB: " & rgbR & ", " & rgbG & ", " & rgbB

    End Sub
End Class
