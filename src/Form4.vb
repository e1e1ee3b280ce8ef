''' <summary>The distributed load on an element.</summary>
Public Class Form4

    Private Sub Form4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Japanese Then
            Me.Text = "分布荷重" : Label1.Text = "要素" : Label2.Text = "分布荷重 qL^3/EI"
            Button1.Text = "設定" : Button2.Text = "閉じる"
        End If
        ' There are 32 elements, element e running from node e to e + 1; a current node 33 opens
        ' on element 32, which ends there.
        NumericUpDown1.Value = Math.Min(CurrentNode, 32)
        ' Joined only now, as the designer's setting of Minimum already changes the value.
        AddHandler NumericUpDown1.ValueChanged, AddressOf NumericUpDown1_ValueChanged
        NumericUpDown1_ValueChanged(sender, e)
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim n As Integer = NumericUpDown1.Value
        ' The element number doubles as a node number: its left-end node is marked red, and
        ' CurrentNode takes it.
        SetNode(0, CurrentNode) : SetNode(1, n) : CurrentNode = n
        TextBox1.Text = Fd(n).ToString(Globalization.CultureInfo.InvariantCulture)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim n As Integer = NumericUpDown1.Value
        ' Any value is taken, positive acting downward; Val gives 0 for unreadable text, removing
        ' the load.
        Fd(n) = Val(TextBox1.Text)
        Form1.DesignElement()
        SetNode(1, n)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Form4_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Form1.ActivateAllButtons()
    End Sub

End Class
