''' <summary>The start from CBeam.ini and its writing on closing, in a process of its own each.</summary>
Public Class StartTests

    ' Starts the program in the folder, clicks the controls named and closes the window, which
    ' ends the process; returns the title and whether tooltips were active before closing.
    Private Shared Function StartAndClose(ByVal folder As String, ByVal ParamArray clicks As String()) As String
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CBeam.Tests.exe") & """ " & String.Join(" ", clicks)) With {
            .WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        Using p As Process = Process.Start(start)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    <Fact>
    Public Sub StartsFromCBeamIniAndWritesItBackOnClosing()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Ui.Folder, "start")).FullName
        Dim ini As String() = {"NoShowToolTip", Ui.Folder, "100", "50", "Japanese"}
        File.WriteAllLines(Path.Combine(folder, "CBeam.ini"), ini)
        Assert.Equal("連続梁の有限要素解析|False", StartAndClose(folder))
        Assert.Equal(ini, File.ReadAllLines(Path.Combine(folder, "CBeam.ini")))
    End Sub

    <Fact>
    Public Sub LanguageAndTooltipSwitchesHoldFromTheNextStart()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Ui.Folder, "switch")).FullName
        Const English As String = "Finite Element Analysis of a Continuous Beam"
        Assert.Equal(English & "|False", StartAndClose(folder, "Button9", "Label16"))
        Assert.Equal("連続梁の有限要素解析|True", StartAndClose(folder, "Button9", "Label16"))
        Assert.Equal(English & "|True", StartAndClose(folder))
    End Sub

End Class
