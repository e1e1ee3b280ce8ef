''' <summary>The input windows that Button3 to Button6 open, and their placement rules.</summary>
Public Class InputWindowTests

    ' Opens a window through its button; each step sets controls by name and value and presses
    ' the window's Set button. Closing the window enables Form1's buttons again. Returns the
    ' window's message after each step.
    Private Shared Function Edit(ByVal button As Button, ByVal window As Func(Of Form), ByVal ParamArray steps As Object()()) As List(Of String)
        ' Holds one entry per step, in step order.
        Dim messages As New List(Of String)
        button.PerformClick()
        Assert.False(Ui.Forms.Form1.Button1.Enabled)
        Dim w As Form = window()
        For Each s As Object() In steps
            ' A step is a flat array of name and value pairs, so i walks the names at even indexes
            ' and i + 1 holds each value; an odd-length step would read past its end.
            For i As Integer = 0 To s.Length - 1 Step 2
                Dim c As Control = w.Controls(s(i))
                ' The value is applied by control type; a name with no matching control gives
                ' Nothing, which no TypeOf test matches, so that pair is skipped silently.
                If TypeOf c Is NumericUpDown Then CType(c, NumericUpDown).Value = s(i + 1)
                If TypeOf c Is CheckBox Then CType(c, CheckBox).Checked = s(i + 1)
                If TypeOf c Is TextBox Then c.Text = s(i + 1)
            Next
            CType(w.Controls("Button1"), Button).PerformClick()
            ' All red labels are joined, so an accepted step gives "" and several refusals give
            ' one concatenated message.
            messages.Add(String.Join("", w.Controls.OfType(Of Label)().Where(Function(l) l.ForeColor = Color.Red).Select(Function(l) l.Text)))
        Next
        CType(w.Controls("Button2"), Button).PerformClick()
        Assert.True(Ui.Forms.Form1.Button1.Enabled)
        Return messages
    End Function

    Private Shared Sub Reset()
        Ui.Raise(Ui.Forms.Form1.Label4, "DoubleClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub SupportsWindowSetsSupportsAndRefusesAHingeAtAnEnd()
        Ui.Run(Sub()
                   Reset()
                   ' The assertions read node n's supports from Iessbc(2n - 1) and Iessbc(2n):
                   ' node 1 uses 1 and 2, and node 33 uses 65 and 66. The third step asks for a
                   ' hinge at end node 1, so Hinged(1) must stay 0.
                   Dim m = Edit(Ui.Forms.Form1.Button3, Function() Ui.Forms.Form2, {"CheckBox1", True},
                                {"NumericUpDown1", 33, "CheckBox1", True, "TextBox1", "2"}, {"NumericUpDown1", 1, "CheckBox3", True})
                   Assert.Equal({"", "", "A hinge cannot be put at an end node."}, m)
                   Assert.Equal({1, 0, 1, 0, 0}, {Iessbc(1), Iessbc(2), Iessbc(65), Iessbc(66), Hinged(1)})
                   Assert.Equal(2, Spring(33))
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadsWindowSetsLoadsAndRefusesAMomentWhereTheRotationIsFixed()
        Ui.Run(Sub()
                   Reset()
                   ' Iessbc(40) is node 20's second entry, so the moment at node 20 in the last
                   ' step is refused while node 19 takes -2; the first step picks no node and
                   ' expects its load at node 17.
                   Iessbc(40) = 1 : CurrentNode = 17
                   Dim m = Edit(Ui.Forms.Form1.Button4, Function() Ui.Forms.Form3, {"TextBox1", "1"},
                                {"NumericUpDown1", 19, "TextBox2", "-2"}, {"NumericUpDown1", 20, "TextBox2", "-2"})
                   Assert.Equal({"", "", "No moment where the rotation is fixed or at a hinge."}, m)
                   Assert.Equal({1, 0, -2, 0}, {Fc(0, 17), Fc(1, 17), Fc(1, 19), Fc(1, 20)})
               End Sub)
    End Sub

    <Fact>
    Public Sub DistributedLoadWindowSetsElements()
        ' The values are typed as "1.5" under a German culture, and Fd(3) must still read 1.5.
        Ui.RunWithDecimalComma(Sub()
                   Reset()
                   ' Element 3 is shown again and set unchanged.
                   Edit(Ui.Forms.Form1.Button5, Function() Ui.Forms.Form4, {"NumericUpDown1", 3, "TextBox1", "1.5"}, {"NumericUpDown1", 32, "TextBox1", "-1"}, {"NumericUpDown1", 3})
                   Assert.Equal({1.5, -1, 0}, {Fd(3), Fd(32), Fd(4)})
               End Sub)
    End Sub

    <Fact>
    Public Sub RigidityWindowSetsRatiosAndRefusesZero()
        Ui.Run(Sub()
                   Reset()
                   ' The second step gives 0, which is refused, so Rbr(5) keeps its reset value of
                   ' 1.
                   Dim m = Edit(Ui.Forms.Form1.Button6, Function() Ui.Forms.Form5, {"NumericUpDown1", 2, "TextBox1", "8"}, {"NumericUpDown1", 5, "TextBox1", "0"})
                   Assert.Equal({"", "The rigidity ratio must be positive."}, m)
                   Assert.Equal({8, 1}, {Rbr(2), Rbr(5)})
               End Sub)
    End Sub

End Class
