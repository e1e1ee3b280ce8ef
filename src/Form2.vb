''' <summary>Supports at a node: displacement fixed, rotation fixed, hinge and spring constant.</summary>
Public Class Form2

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Japanese Then
            Me.Text = "支持条件" : Label1.Text = "節点" : Label2.Text = "ばね定数"
            CheckBox1.Text = "変位固定" : CheckBox2.Text = "回転固定" : CheckBox3.Text = "ヒンジ"
            Button1.Text = "設定" : Button2.Text = "閉じる"
        End If
        ' Value is set before the handler is joined, so this assignment alone raises nothing in
        ' this form.
        NumericUpDown1.Value = CurrentNode
        ' Joined only now, as the designer's setting of Minimum already changes the value.
        AddHandler NumericUpDown1.ValueChanged, AddressOf NumericUpDown1_ValueChanged
        ' The handler is called once by hand, so the current node turns red and the boxes show its
        ' stored supports.
        NumericUpDown1_ValueChanged(sender, e)
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim n As Integer = NumericUpDown1.Value
        ' The old current node is redrawn blue before the new one turns red. CurrentNode then
        ' follows the spinner, so the other input windows open on this node.
        SetNode(0, CurrentNode) : SetNode(1, n) : CurrentNode = n
        ' Node n's deflection flag is Iessbc(2n - 1) and its rotation flag is Iessbc(2n); node 17,
        ' for example, reads Iessbc(33) and Iessbc(34).
        CheckBox1.Checked = Iessbc(2 * n - 1) <> 0
        CheckBox2.Checked = Iessbc(2 * n) <> 0
        CheckBox3.Checked = Hinged(n) <> 0
        ' The invariant culture writes a decimal point, which Val reads back; "0,5" would come
        ' back from Val as 0.
        TextBox1.Text = Spring(n).ToString(Globalization.CultureInfo.InvariantCulture)
        Label3.Text = ""
    End Sub

    ''' <summary>Stores the node's supports unless they break a placement rule.</summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim n As Integer = NumericUpDown1.Value
        Dim d As Boolean = CheckBox1.Checked, r As Boolean = CheckBox2.Checked, h As Boolean = CheckBox3.Checked
        ' The rules are tried in order and only the first broken one is reported; nothing is
        ' stored then.
        If h And (n = 1 Or n = 33) Then
            Label3.Text = If(Japanese, "端の節点にはヒンジを置けません。", "A hinge cannot be put at an end node.")
        ElseIf d And r And n <> 1 And n <> 33 Then
            Label3.Text = If(Japanese, "固定端は節点 1 と 33 だけです。", "A fixed end is allowed only at node 1 or 33.")
        ElseIf d And Fc(0, n) <> 0 Then
            Label3.Text = If(Japanese, "せん断外力のある節点の変位は固定できません。", "The displacement cannot be fixed where a shear force acts.")
        ElseIf (r Or h) And Fc(1, n) <> 0 Then
            Label3.Text = If(Japanese, "モーメント荷重のある節点は回転固定もヒンジもできません。", "No rotation fix or hinge where a moment acts.")
        Else
            Label3.Text = ""
            Iessbc(2 * n - 1) = If(d, 1, 0) : Iessbc(2 * n) = If(r, 1, 0) : Hinged(n) = If(h, 1, 0)
            ' Val turns unreadable text into 0, which stores no spring.
            Spring(n) = Val(TextBox1.Text)
            Form1.DesignElement()
            ' The node is marked red again after the element update.
            SetNode(1, n)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Form2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Form1.ActivateAllButtons runs however the window is closed.
        Form1.ActivateAllButtons()
    End Sub

End Class
