''' <summary>The model on the setup picture: save, load, drop and copy and paste.</summary>
Public Class SetupTests

    <Fact>
    Public Sub SavedModelLoadsBackTheSame()
        ' The file is deleted first, so Button8 can only load what Button7 writes in this test.
        Dim file As String = Path.Combine(Ui.Folder, "CBeam.cbm")
        Ui.RunWithDecimalComma(Sub()
                   Dim f As CBeam.Form1 = Ui.Forms.Form1
                   IO.File.Delete(file)
                   Ui.Raise(f.Label4, "DoubleClick", EventArgs.Empty)
                   Iessbc(1) = 1 : Fc(0, 5) = 2.5 : Fc(1, 6) = -1 : Hinged(10) = 1 : Spring(20) = 3 : Rbr(7) = 2 : Fd(8) = -1.5
                   f.Button7.PerformClick()
                   ' A second reset clears the arrays, so every value asserted below must come
                   ' back from the file.
                   Ui.Raise(f.Label4, "DoubleClick", EventArgs.Empty)
                   f.Button8.PerformClick()
                   ' Rbr(8) was never set and must load as 1, the reset value.
                   Assert.Equal({1, 2.5, -1, 1, 3, 2, -1.5, 1}, {Iessbc(1), Fc(0, 5), Fc(1, 6), Hinged(10), Spring(20), Rbr(7), Fd(8), Rbr(8)})
                   Assert.Equal("The file `CBeam' was loaded.", f.Label9.Text)
                   ' The maxima are derived from the loaded model: FMax 2.5 from Fc(0, 5), MMax 1
                   ' from |Fc(1, 6)|, DMax 1.5 from |Fd(8)| and RbrMax 2 from Rbr(7).
                   Assert.Equal({2.5, 1, 1.5, 2}, {FMax, MMax, DMax, RbrMax})
               End Sub)
        ' A saved model has 262 lines, which the short file below falls short of.
        Assert.Equal(262, IO.File.ReadAllLines(file).Length)
    End Sub

    <Fact>
    Public Sub ShortDroppedFileWarnsOnceAndKeepsRigidity()
        Dim file As String = Path.Combine(Ui.Folder, "short.cbm")
        ' 200 lines of "1" give a file shorter than a saved model.
        IO.File.WriteAllLines(file, Enumerable.Repeat("1", 200))
        Ui.Run(Sub()
                   ' Captions is cleared, so only this drop's message boxes count, and exactly one
                   ' warning is expected.
                   Ui.Captions.Clear()
                   Dim drop As New DataObject(DataFormats.FileDrop, New String() {file})
                   Ui.Raise(Ui.Forms.Form1, "DragDrop", New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                   Assert.Equal({"Damaged or wrong input file!"}, Ui.Captions)
                   ' Lines 199 and 200 are element 1's; element 2 on had no lines.
                   Assert.Equal({1, 1, 1, 0}, {Rbr(1), Fd(1), Rbr(2), Fd(2)})
               End Sub)
    End Sub

    ' Node n is at x = 20 + 18(n - 1); supports are pasted in the third quarter (y = 60).
    <Fact>
    Public Sub SupportPasteIsRefusedWhereAShearForceActs()
        Ui.Run(Sub()
                   Dim f As CBeam.Form1 = Ui.Forms.Form1
                   Ui.Raise(f.Label4, "DoubleClick", EventArgs.Empty)
                   Iessbc(5) = 1 : Fc(0, 5) = 1
                   ' A right click at x = 56 (node 3) copies. A left click at x = 92 (node 5)
                   ' pastes, but is refused because Fc(0, 5) is set. A paste at x = 128 (node 7)
                   ' is accepted and sets Iessbc(13), node 7's first entry.
                   Ui.Raise(f.PictureBox1, "MouseClick", New MouseEventArgs(MouseButtons.Right, 1, 56, 60, 0))
                   Ui.Raise(f.PictureBox1, "MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 92, 60, 0))
                   Assert.Equal(Color.Red, f.Label11.ForeColor)
                   Assert.Equal(0, Iessbc(9))
                   Ui.Raise(f.PictureBox1, "MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 128, 60, 0))
                   Assert.Equal("Support conditions at the node #3 have been copied to the node #7.", f.Label11.Text)
                   Assert.Equal(1, Iessbc(13))
               End Sub)
    End Sub

End Class
