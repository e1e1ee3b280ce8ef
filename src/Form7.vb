''' <summary>Names the program and points to CBeam.pdf for its usage.</summary>
Public Class Form7

    ''' <summary>
    ''' Only the Japanese setting replaces the button caption; in English the button keeps its
    ''' designer text.
    ''' </summary>
    Private Sub Form7_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Japanese Then
            Label1.Text = "CBeam: 連続梁の有限要素解析" & vbCrLf & "使い方は `CBeam.pdf' をどうぞ。"
            Button1.Text = "閉じる"
        Else
            Label1.Text = "CBeam: finite element analysis of a continuous beam" & vbCrLf & "Please read `CBeam.pdf' for usage."
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
