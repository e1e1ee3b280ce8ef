''' <summary>The stress window: bending stress Sigma and shear stress Tau on both sides of every node.</summary>
Public Class Form6

    Private Sub Form6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' stresswin stays True while this window is open and is reset when it closes.
        stresswin = True
        Dim s As New System.Text.StringBuilder
        If Japanese Then
            Me.Text = "応力"
            s.AppendLine("節点    曲げ応力(左)    曲げ応力(右)  せん断応力(左)  せん断応力(右)")
        Else
            s.AppendLine("Node    Sigma (left)   Sigma (right)      Tau (left)     Tau (right)")
        End If
        For n As Integer = 1 To 33
            ' The left side, index 1, is printed before the right side, index 0; each value takes
            ' 16 columns with six significant digits.
            s.AppendLine(String.Format("{0,4}{1,16:G6}{2,16:G6}{3,16:G6}{4,16:G6}", n, Sigma(1, n), Sigma(0, n), Tau(1, n), Tau(0, n)))
        Next
        TextBox1.Text = s.ToString()
    End Sub

    Private Sub Form6_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        stresswin = False
    End Sub

End Class
