''' <summary>After an analysis: the stress window and the readouts on the diagrams.</summary>
Public Class ResultTests

    <Fact>
    Public Sub StressWindowListsEveryNodeAndClosesWithASetupButton()
        ' The analysis runs before Ui.Run, so the stress window already holds results when the
        ' body reads it.
        AnalysisTests.Analyse(AddressOf AnalysisTests.SimplySupportedUnderUniformLoad)
        Ui.Run(Sub()
                   ' The header line and blank lines are dropped, each row is split on spaces and
                   ' converted with Val, so rows(n) holds node n + 1's columns; 33 rows means one
                   ' per node.
                   Dim rows = Ui.Forms.Form6.TextBox1.Lines.Skip(1).Where(Function(l) l <> "").Select(Function(l) l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) Val(v)).ToArray()).ToArray()
                   Assert.Equal(33, rows.Length)
                   Assert.Equal(0, rows(0)(1), 6)
                   Assert.Equal(0, rows(0)(2), 6)
                   ' rows(16) is node 17, the middle of 33 nodes; a symmetric beam under uniform
                   ' load must peak there.
                   Assert.Equal(rows(16)(1), rows(16)(2))
                   Assert.Equal(rows.Max(Function(r) Math.Abs(r(2))), Math.Abs(rows(16)(2)))
                   ' Symmetry makes column 4 at the first node the negative of column 3 at the
                   ' last.
                   Assert.Equal(rows(0)(4), -rows(32)(3))
                   ' Button3 must clear stresswin, and the Form2 it opens is closed so the next
                   ' test starts without it.
                   Ui.Forms.Form1.Button3.PerformClick()
                   Assert.False(stresswin)
                   Ui.Forms.Form2.Close()
               End Sub)
    End Sub

    ' Node 17 is at x = 308.
    <Fact>
    Public Sub ClickOnADiagramReadsTheNearestNode()
        AnalysisTests.Analyse(AddressOf AnalysisTests.SimplySupportedUnderUniformLoad)
        Ui.Run(Sub()
                   Dim f As CBeam.Form1 = Ui.Forms.Form1
                   For Each p As PictureBox In {f.PictureBox2, f.PictureBox3, f.PictureBox4}
                       ' x = 305 is three pixels from node 17 at 308, so each diagram must snap to
                       ' the nearest node.
                       Ui.Raise(p, "MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 305, 50, 0))
                   Next
                   Dim readouts As Label() = {f.Label12, f.Label13, f.Label14}
                   Dim expected As Double() = {13653.3, 128, 0}
                   For i As Integer = 0 To 2
                       ' Splitting on the line break and " = " gives "Node #17", the quantity's
                       ' name and its value, so text(2) is the number.
                       Dim text As String() = readouts(i).Text.Split({vbCrLf, " = "}, StringSplitOptions.None)
                       Assert.Equal("Node #17", text(0))
                       Assert.Equal(expected(i), Val(text(2)), 1)
                   Next
                   Assert.True(f.Label12.Visible And f.Label13.Visible And f.Label14.Visible)
               End Sub)
    End Sub

End Class
