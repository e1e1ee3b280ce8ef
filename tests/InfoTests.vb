''' <summary>The info window and the reset.</summary>
Public Class InfoTests

    <Fact>
    Public Sub Label10OpensTheInfoWindow()
        Ui.Run(Sub()
                   ' Click is raised through the protected OnClick, so Label10's handler runs as
                   ' it would for a user's click, and the info window's label must then name
                   ' CBeam.pdf.
                   Ui.Raise(Ui.Forms.Form1.Label10, "Click", EventArgs.Empty)
                   Assert.True(Ui.Forms.Form7.Visible)
                   Assert.Contains("CBeam.pdf", Ui.Forms.Form7.Label1.Text)
                   Ui.Forms.Form7.Button1.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickOnLabel4ResetsTheModel()
        Ui.Run(Sub()
                   ' One entry of each model array is seeded with a non-default value; Rbr gets 3
                   ' because the assertion below expects it to return to 1, while every other
                   ' array returns to 0.
                   Iessbc(3) = 1 : Hinged(4) = 1 : Spring(5) = 1 : Fc(0, 6) = 1 : Fc(1, 7) = 1 : Fd(8) = 1 : Rbr(9) = 3
                   Ui.Raise(Ui.Forms.Form1.Label4, "DoubleClick", EventArgs.Empty)
                   Assert.Equal({0, 0, 0, 0, 0, 0, 1}, {Iessbc(3), Hinged(4), Spring(5), Fc(0, 6), Fc(1, 7), Fd(8), Rbr(9)})
               End Sub)
    End Sub

End Class
