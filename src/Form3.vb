''' <summary>Loads at a node: shear force and moment.</summary>
Public Class Form3

    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Japanese Then
            Me.Text = "集中荷重" : Label1.Text = "節点" : Label2.Text = "せん断外力 SL^2/EI" : Label3.Text = "モーメント荷重 ML/EI"
            Button1.Text = "設定" : Button2.Text = "閉じる"
        End If
        ' Value is set before the handler is joined, so nothing fires here; the direct call below
        ' shows the node's loads.
        NumericUpDown1.Value = CurrentNode
        ' Joined only now, as the designer's setting of Minimum already changes the value.
        AddHandler NumericUpDown1.ValueChanged, AddressOf NumericUpDown1_ValueChanged
        NumericUpDown1_ValueChanged(sender, e)
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim n As Integer = NumericUpDown1.Value
        ' The previous node goes blue, the chosen one red, and CurrentNode is shared with the
        ' other input windows.
        SetNode(0, CurrentNode) : SetNode(1, n) : CurrentNode = n
        ' Fc(0, n) is the shear force and Fc(1, n) the moment; the invariant culture keeps a
        ' decimal point that Val can read.
        TextBox1.Text = Fc(0, n).ToString(Globalization.CultureInfo.InvariantCulture)
        TextBox2.Text = Fc(1, n).ToString(Globalization.CultureInfo.InvariantCulture)
        Label4.Text = ""
    End Sub

    ''' <summary>Stores the node's loads unless a support there takes them.</summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim n As Integer = NumericUpDown1.Value
        Dim s As Double = Val(TextBox1.Text), m As Double = Val(TextBox2.Text)
        ' Only a nonzero load is checked, so a zero can always be stored; a shear of 2 at node 1
        ' with Iessbc(1) = 1 is refused.
        If s <> 0 And Iessbc(2 * n - 1) <> 0 Then
            Label4.Text = If(Japanese, "変位固定の節点にはせん断外力を加えられません。", "No shear force where the displacement is fixed.")
        ElseIf m <> 0 And (Iessbc(2 * n) <> 0 Or Hinged(n) <> 0) Then
            Label4.Text = If(Japanese, "回転固定やヒンジの節点にはモーメントを加えられません。", "No moment where the rotation is fixed or at a hinge.")
        Else
            Label4.Text = ""
            Fc(0, n) = s : Fc(1, n) = m
            Form1.DesignElement()
            ' The node is marked red again after the element update.
            SetNode(1, n)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Form3_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Form1.ActivateAllButtons runs however the window is closed.
        Form1.ActivateAllButtons()
    End Sub

End Class
