<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Button1 analyses the beam: solver, csv and LaTeX files, diagrams and the stress window.</summary>
Public Class AnalysisTests

    ' The csv row of a node at one end of an element: w/L, w', SL^2/EI, ML/EI.
    Private Shared Function Row(ByVal element As Integer, ByVal node As Integer) As Double()
        For Each line As String In File.ReadAllLines(Path.Combine(Ui.Folder, "CntBeam.csv")).SkipWhile(Function(l) Not l.StartsWith("Element, Node"))
            Dim v As String() = line.Split(","c)
            If v(0) = CStr(element) And v(1).Trim() = CStr(node) Then Return v.Skip(2).Select(Function(s) Val(s)).ToArray()
        Next
        Return Nothing
    End Function

    Friend Shared Sub Analyse(ByVal model As Action)
        Ui.Run(Sub()
                   Ui.Raise(Ui.Forms.Form1.Label4, "DoubleClick", EventArgs.Empty)
                   File.Delete(Path.Combine(Ui.Folder, "CntBeam.csv"))
                   Ui.Captions.Clear()
                   model()
                   Ui.Forms.Form1.Button1.PerformClick()
               End Sub)
    End Sub

    Friend Shared Sub SimplySupportedUnderUniformLoad()
        Iessbc(1) = 1 : Iessbc(65) = 1
        For e As Integer = 1 To 32 : Fd(e) = 1 : Next
    End Sub

    <Fact>
    Public Sub SimplySupportedBeamUnderUniformLoad()
        Analyse(AddressOf SimplySupportedUnderUniformLoad)
        Assert.Equal(13653.3, Row(17, 17)(0), 1)
        Assert.Equal(128, Row(17, 17)(3), 3)
        Assert.Equal(16, Row(1, 1)(2), 4)
        For Each name As String In {"CBdisp.tex", "CBmom.tex", "CBshr.tex", "CBrig.tex"}
            Assert.EndsWith("\end{picture}", File.ReadAllText(Path.Combine(Ui.Folder, name)).TrimEnd())
        Next
        Assert.Contains("% Simply Supported", File.ReadAllText(Path.Combine(Ui.Folder, "CBtemp.tex")))
        Ui.Run(Sub() Assert.True(stresswin))
    End Sub

    <Fact>
    Public Sub LatexCoordinatesKeepADecimalPointUnderADecimalComma()
        Ui.RunWithDecimalComma(Sub() Analyse(AddressOf SimplySupportedUnderUniformLoad))
        For Each name As String In {"CBdisp.tex", "CBmom.tex"}
            For Each line As String In File.ReadAllLines(Path.Combine(Ui.Folder, name)).Where(Function(l) l.StartsWith("\path"))
                Assert.Equal(line.Count(Function(c) c = "("c), line.Count(Function(c) c = ","c))
            Next
        Next
    End Sub

    <Fact>
    Public Sub CantileverWithTipLoad()
        Analyse(Sub()
                    Iessbc(1) = 1 : Iessbc(2) = 1
                    Fc(0, 33) = 1
                End Sub)
        Assert.Equal(10922.7, Row(32, 33)(0), 1)
        Assert.Equal(-32, Row(1, 1)(3), 3)
    End Sub

    <Fact>
    Public Sub UnsupportedBeamIsSingular()
        Analyse(Sub() Fc(0, 17) = 1)
        Assert.Equal({"Singular model"}, Ui.Captions)
        Assert.False(File.Exists(Path.Combine(Ui.Folder, "CntBeam.csv")))
    End Sub

    ' A beam fixed at both ends with a hinge at midspan, a unit load on every element: by
    ' symmetry the hinge carries no shear, so each half is a cantilever 16 long whose tip sinks
    ' 16^4 / 8 and whose fixed end takes -16^2 / 2; the hinge takes no moment.
    <Fact>
    Public Sub HingeReleasesTheMoment()
        Analyse(Sub()
                    Iessbc(1) = 1 : Iessbc(2) = 1 : Iessbc(65) = 1 : Iessbc(66) = 1
                    Hinged(17) = 1
                    For e As Integer = 1 To 32 : Fd(e) = 1 : Next
                End Sub)
        Assert.Equal(8192, Row(17, 17)(0), 2)
        Assert.Equal(0, Row(17, 17)(3), 4)
        Assert.Equal(0, Row(16, 17)(3), 4)
        Assert.Equal(-128, Row(1, 1)(3), 4)
    End Sub

    ' A cantilever whose tip rests on a spring k: the tip load 1 is shared with the spring, so
    ' the tip sinks 1 / (3 / 32^3 + k).
    <Fact>
    Public Sub SpringCarriesItsShare()
        Analyse(Sub()
                    Iessbc(1) = 1 : Iessbc(2) = 1
                    Spring(33) = 0.001 : Fc(0, 33) = 1
                End Sub)
        Assert.Equal(1 / (3 / 32 ^ 3 + 0.001), Row(32, 33)(0), 1)
    End Sub

End Class
