''' <summary>
''' Fills the About box on load with the name, version, a publish date from the executable's file
''' time, a derived serial number, expiry and licence limits; OK closes it.
''' </summary>
Public Class frmAbout

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim SNO As String
        Dim II As Short
        Dim BOK As Boolean

        Me.Text = "About " & APP_NAME
        Call setFormControlsColour(Me, True)

        Label1.Text = APP_NAME
        ' Shows the part of APP_STRING after the name and one separator character.
        Label2.Text = Mid$(APP_STRING, Len(APP_NAME) + 2, Len(APP_STRING))
        Label3.Text = "Version: " & Get_AppNumber() &
            "  Published: " & Format(FileDateTime(Reflection.Assembly.GetExecutingAssembly.Location), "dd/MM/yyyy")

        SNO = App_SerNo
        II = 5
        BOK = True
        ' Scans OPT_FLAG down from index 5, stopping at the first nonzero entry or at 1. For
        ' example, if the highest nonzero flag is 4, II is 3 after the decrement, so serial "123"
        ' shows as 110123.
        Do While BOK And II > 1
            BOK = (OPT_FLAG(II) = 0)
            If BOK Then II = II - 1
        Loop
        II = II - 1
        If SNO = "0" Or SNO = "" Then
            SNO = "Unlicenced"
        Else
            SNO = 80000 + Val(SNO) + (II * 10000)
        End If
        Label4.Text = "Serial Number: " & SNO

        SNO = Format(CDate(App_ExpDate), "dd/MM/yyyy")
        ' Dates after 2040 are treated as no expiry.
        If CDate(SNO) > CDate("31/12/2040") Then SNO = "Unlimited"
        Label5.Text = "Expires: " & SNO

        ' 999 in both limits means unlimited, so the limit labels are hidden.
        If App_MxBusU = 999 AndAlso App_MxUnits = 999 Then
            L_Limits.Visible = False
            L_Limits2.Visible = False
        Else
            L_Limits.Text = "Max. Herds: " & App_MxBusU
            L_Limits2.Text = "Max. Live Cows per Herd: " & App_MxUnits * 100
        End If

        L_CpyWr.Text = Mid$(COPYRIGHT, Len(APP_NAME) + 2, Len(COPYRIGHT))

    End Sub
End Class
