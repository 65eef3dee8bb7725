' Help › About on the trial, from the program's start.
Partial Public Class StartTests

    <Fact>
    Public Sub About_OnTheTrial_ShowsTheTrialsEnd()
        MakeBusiness(1, "Home Farm")
        ' The trial ends two months on, kept to the month (its first day).
        Dim ends = DateAdd(DateInterval.Month, 2, Today)

        Assert.Contains("about=Expires: " & Format(DateSerial(Year(ends), Month(ends), 1), "dd/MM/yyyy"), Run("about"))
    End Sub

End Class
