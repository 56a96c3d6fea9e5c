Imports DDX.DDXShared
Imports ExecElevate

''' <summary>
''' Tests Form1 by clicking and reading its controls by name, and test Security.RunApp directly. The
''' launch test puts a temporary ToBeElevated script first on PATH and waits for the marker file it
''' writes. The tests restore PATH and delete the directory afterward.
''' </summary>
Public Class Form1Tests

    <Fact>
    Public Sub StartShowsWhetherItRunsWithAdminRights()
        Using form As New Form1()
            form.Show()
            ' The expected text depends on whether the user name is "root", so on this platform
            ' admin rights are taken to mean running as root.
            Dim expected = If(Environment.UserName = "root",
                              "This application is running with admin rights.",
                              "This application is not running with admin rights.")
            Assert.Equal(expected, form.Controls("Label1").Text)
            Assert.NotNull(CType(form.Controls("PictureBox1"), PictureBox).Image)
        End Using
    End Sub

    <Fact>
    Public Sub RunEscalatedAppStartsToBeElevated()
        ' A ToBeElevated on PATH that leaves a file behind when it runs.
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(dir)
        Dim started = IO.Path.Combine(dir, "started")
        Dim app = IO.Path.Combine(dir, "ToBeElevated")
        ' The script creates the marker file, and the single quotes keep the path as one shell
        ' argument.
        IO.File.WriteAllText(app, "#!/bin/sh" & vbLf & "touch '" & started & "'" & vbLf)
        Process.Start("chmod", "+x " & app).WaitForExit()
        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' Putting dir first makes this ToBeElevated the one that is found, and the Finally block
        ' restores the old PATH.
        Environment.SetEnvironmentVariable("PATH", dir & IO.Path.PathSeparator & path)
        Try
            Using form As New Form1()
                form.Show()
                CType(form.Controls("Button1"), Button).PerformClick()
                Dim waited = Stopwatch.StartNew()
                ' Checks every 100 ms for up to 10 seconds, so the test still works if the click
                ' returns before the script has run.
                Do Until IO.File.Exists(started) OrElse waited.ElapsedMilliseconds > 10000
                    Threading.Thread.Sleep(100)
                Loop
            End Using
            Assert.True(IO.File.Exists(started))
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub RunAppGivesFalseWhenTheProgramIsMissing()
        ' When the program is not found, Process.Start throws a Win32Exception, and RunApp catches
        ' it and returns False.
        Assert.False(Security.RunApp("NoSuchProgramToBeElevated", False))
    End Sub
End Class
