''' <summary>The ratio of an element's bending rigidity to the common EI.</summary>
Public Class Form5

    Private Sub Form5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Japanese Then
            Me.Text = "剛性比" : Label1.Text = "要素" : Label2.Text = "EI に対する比"
            Button1.Text = "設定" : Button2.Text = "閉じる"
        End If
        ' A current node 33 opens on element 32, the last element.
        NumericUpDown1.Value = Math.Min(CurrentNode, 32)
        ' Joined only now, as the designer's setting of Minimum already changes the value.
        AddHandler NumericUpDown1.ValueChanged, AddressOf NumericUpDown1_ValueChanged
        NumericUpDown1_ValueChanged(sender, e)
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim n As Integer = NumericUpDown1.Value
        ' The element's left-end node is marked, and CurrentNode takes the element number.
        SetNode(0, CurrentNode) : SetNode(1, n) : CurrentNode = n
        TextBox1.Text = Rbr(n).ToString(Globalization.CultureInfo.InvariantCulture)
        Label3.Text = ""
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim n As Integer = NumericUpDown1.Value
        ' Val returns 0 for unreadable text, so such input is refused along with zero and negative
        ' ratios.
        If Val(TextBox1.Text) <= 0 Then
            Label3.Text = If(Japanese, "剛性比は正の数です。", "The rigidity ratio must be positive.")
        Else
            Label3.Text = ""
            ' SetGstiff multiplies the element's unit stiffness by this ratio; a ratio of 2
            ' doubles every term of that element.
            Rbr(n) = Val(TextBox1.Text)
            Form1.DesignElement()
            ' The left-end node is marked red again after the element update.
            SetNode(1, n)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Form5_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Form1.ActivateAllButtons()
    End Sub

End Class
