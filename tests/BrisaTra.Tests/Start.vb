Imports BrisaTra
Imports Microsoft.Win32

''' <summary>How the tests start the program: a setup done before, and the main window shown with its windows answered.</summary>
Friend Module Start
    Friend Const RegKey As String = "Software\\Solrevo\\Dairydata"

    ''' <summary>A setup done before: the data folder in the registry, setup complete; with an expiry, a trial that ends then.</summary>
    Friend Sub SetUpBefore(dataDir As String, Optional expiry As Date = Nothing)
        Dim key = Registry.CurrentUser.CreateSubKey(RegKey)
        key.SetValue("Folder for Data Files", dataDir & "\")
        key.SetValue("Setup Complete", "1")
        If expiry <> Nothing Then
            ' The trial's end as Check_Expiry stores it, written by the program's own encoder.
            Dim ar(10) As String
            Set_Expiry(Format(expiry, "dd/MM/yyyy"), ar, 5, 6)
            key.SetValue("ID", "X") : key.SetValue("D1", ar(5)) : key.SetValue("D2", ar(6))
        End If
        key.Close()
    End Sub

    Friend Function Menu() As frmMenu
        Return BrisaTra.My.MyProject.Forms.frmMenu
    End Function

    ''' <summary>Shows the main window (its Load is the start), answering the windows it opens; returns what they said.</summary>
    Friend Function StartMenu(ParamArray answers() As Answer) As List(Of String)
        Dim driver As New Answers(answers)
        Menu().Show()
        driver.Dispose()
        Return driver.Seen
    End Function

End Module
