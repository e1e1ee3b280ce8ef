Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While an input window is open the buttons are disabled, and so are the clicks on the setup
    ''' picture and the double-clicks that analyse. Closing the input window calls ActivateAllButtons.
    ''' </summary>
    Friend Sub DeActivateAllButtons()
        ActivateAllButtons(False)
    End Sub

    Friend Sub ActivateAllButtons(Optional ByVal active As Boolean = True)
        For Each b As Button In {Button1, Button2, Button3, Button4, Button5, Button6, Button7, Button8, Button9}
            b.Enabled = active
        Next
    End Sub

    ''' <summary>
    ''' A click on a diagram shows the result of the last analysis at the nearest node. Moment and
    ''' shear are taken on the right side of the node, at node 33 on its left side.
    ''' </summary>
    Private Sub PictureBox2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseClick, PictureBox3.MouseClick, PictureBox4.MouseClick
        Dim n As Integer = CInt((e.X - 20) / 18) + 1
        If n < 1 Then n = 1
        If n > 33 Then n = 33
        Dim side As Integer = If(n = 33, 1, 0)
        Dim el As Integer = If(n = 33, 32, n)
        Dim head As String = If(Japanese, "節点 #" & n, "Node #" & n) & vbCrLf
        If sender Is PictureBox2 Then
            Label12.Text = head & "w/L = " & CSng(F(2 * n - 1))
            Label12.Visible = True
        ElseIf sender Is PictureBox3 Then
            Label13.Text = head & "ML/EI = " & CSng(Amom(side, n) * Rbr(el))
            Label13.Visible = True
        Else
            Label14.Text = head & "SL^2/EI = " & CSng(Ashr(side, n) * Rbr(el))
            Label14.Visible = True
        End If
    End Sub

    ''' <summary>A double-click on Label4 resets the whole model.</summary>
    Private Sub Label4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.DoubleClick
        ClearData()
        DesignElement()
    End Sub

    ''' <summary>The other language is kept in CBeam.ini and its texts are set at the next start.</summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Japanese = Not Japanese
        If Japanese Then
            MsgBox("次回の起動から日本語で表示されます。", MsgBoxStyle.Information, "言語")
        Else
            MsgBox("The texts will be in English from the next start.", MsgBoxStyle.Information, "Language")
        End If
    End Sub

    Private Sub Label16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label16.Click
        ShowToolTip = Not ShowToolTip
        ToolTip1.Active = ShowToolTip
    End Sub

End Class
