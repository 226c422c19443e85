Imports System.IO

Public Class ExitTests

    ' Game > Exit ends the program and closes the game log, so what the game wrote is all there.
    <Fact>
    Public Sub Exit_ends_the_program_and_closes_the_log()
        Dim here As String = AppDomain.CurrentDomain.BaseDirectory
        Dim folder As String = here.Replace(Path.Combine("tests", "bin"), Path.Combine("tests", "ExitDriver", "bin"))
        File.Delete(Path.Combine(folder, "prlog.txt"))
        Dim run As New Diagnostics.ProcessStartInfo("mono", "ExitDriver.exe")
        run.WorkingDirectory = folder
        run.UseShellExecute = False
        Using driver As Diagnostics.Process = Diagnostics.Process.Start(run)
            Assert.True(driver.WaitForExit(60000))
            Assert.Equal(0, driver.ExitCode)
        End Using
        Assert.Contains("This will be a 3 player game. Player 1, you are seat number 1", File.ReadAllText(Path.Combine(folder, "prlog.txt")))
    End Sub

End Class
