' The main window of a continuous-beam analysis program. On load it restores the tooltip, folder,
' window position and language settings from CBeam.ini, switches captions to Japanese if asked,
' then clears the shared model arrays and calls Lstiff. Each setting button hides the result
' labels, closes Form6 when stresswin is set, calls DesignElement, disables the buttons and opens
' its dialog. A dropped .cbm file is loaded through GetData. Closing the form, or confirming with
' Button2, writes the settings back with IniFile and ends the process, so IniFile's line order
' must stay in step with the reader in Form1_Load.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The WithEvents fields let the Handles clauses below attach the event handlers to these
    ''' controls.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents Button9 As System.Windows.Forms.Button

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' This is the process's working directory, which need not be the executable's folder, and
        ' CBeam.ini is both read and written there.
        ProgramPath = Directory.GetCurrentDirectory()
        Japanese = False
        ShowToolTip = True
        ' tr starts as Nothing so the Catch can tell whether the file was opened before it tries
        ' to close it.
        Dim tr As System.IO.TextReader = Nothing
        Try
            ' CBeam.ini is read line by line in the order IniFile writes it: tooltip flag, last
            ' folder, Left, Top, then an optional "Japanese" line. A missing file or a non-numeric
            ' position throws, and the Catch closes the file and falls back to defaults.
            Dim infile As String = ProgramPath + "\CBeam.ini"
            Dim line As String

            tr = My.Computer.FileSystem.OpenTextFileReader(infile, System.Text.Encoding.Default)
            line = tr.ReadLine
            ' Any first line other than exactly "ShowToolTip" turns tooltips off.
            If line <> "ShowToolTip" Then ShowToolTip = False
            CurrentPath = tr.ReadLine

            ' Left and Top are converted from strings implicitly, so a non-numeric line throws
            ' here and control goes to the Catch.
            Me.Left = tr.ReadLine
            Me.Top = tr.ReadLine

            line = tr.ReadLine
            ' A missing fifth line leaves Japanese False, because IniFile writes only four lines
            ' in English mode.
            If line = "Japanese" Then Japanese = True
            tr.Close()

            ' A saved folder that no longer exists gets the same defaults as a failed read: the
            ' program path and position 10,5.
            If Not Directory.Exists(CurrentPath) Then
                CurrentPath = ProgramPath
                Me.Left = 10
                Me.Top = 5
            End If
        Catch ex As Exception
            ' Values read before the failure keep what they were given. If the Left line is not
            ' numeric, for example, ShowToolTip has already been set from the first line.
            If tr IsNot Nothing Then tr.Close()
            CurrentPath = ProgramPath
            Me.Left = 10
            Me.Top = 5
        End Try

        ToolTip1.ShowAlways = True
        ' Setting Active to False turns every tip off but keeps the tip texts, and ShowAlways lets
        ' tips appear even while the form is inactive.
        If ShowToolTip = False Then ToolTip1.Active = False

        ' Only the Japanese case changes captions and tips here, and the English texts are left as
        ' they are.
        If Japanese = True Then
            Me.Text = "連続梁の有限要素解析"
            Button1.Text = "解析"
            Button2.Text = "終了"
            Button3.Text = "支持条件"
            Button4.Text = "集中荷重"
            Button5.Text = "分布荷重"
            Button6.Text = "剛性比"
            Button7.Text = "書"
            Button8.Text = "読"

            Label4.Text = " L = 一要素長, EI = 共通基本の曲げ剛性"
            Label9.Text = "今のところファイル操作無し"

            ToolTip1.SetToolTip(PictureBox1, "設定状況；解析するにはすべての小窓を閉じる!")
            ToolTip1.SetToolTip(PictureBox2, "たわみ図；下方が正")
            ToolTip1.SetToolTip(PictureBox3, "モーメント図；下方が正")
            ToolTip1.SetToolTip(PictureBox4, "せん断力図；上方が正")

            ToolTip1.SetToolTip(Button1, "現在のモデルを解析l")
            ToolTip1.SetToolTip(Button2, "バイバイ!")
            ToolTip1.SetToolTip(Button3, "支持条件の設定")
            ToolTip1.SetToolTip(Button4, "集中荷重の設定")
            ToolTip1.SetToolTip(Button5, "分布荷重の設定")
            ToolTip1.SetToolTip(Button6, "共通の曲げ剛性に対する比の設定")
            ToolTip1.SetToolTip(Button7, "データ出力")
            ToolTip1.SetToolTip(Button8, "データ入力")
            ToolTip1.SetToolTip(Label4, "ダブルクリックしたら全データリセット")
            ToolTip1.SetToolTip(Label10, "ここをクリック!")

        End If

        ' The model is reset after the settings are loaded, and Lstiff is called only once the
        ' arrays hold their cleared values.
        Call ClearData()

        Call Lstiff()

        ' Focus starts on Button3. The fixed border and the width of 710 are set here at run time,
        ' after the saved position has been applied.
        Button3.Select()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Width = 710

    End Sub

    Private Sub Form1_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' End stops the process at once, so the settings are written first.
        IniFile()
        End
    End Sub

    Private Sub Form1_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim datalst As Object = e.Data.GetData(DataFormats.FileDrop)
            ' Only the first dropped file is checked, and LCase makes the test case-insensitive,
            ' so ".CBM" is accepted too.
            If LCase(Path.GetExtension(datalst(0))) = ".cbm" Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' The drop happens only if DragEnter set an effect other than None, so file is the first entry
    ''' and has a .cbm extension.
    ''' </summary>
    Private Sub Form1_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim datalst As Object = e.Data.GetData(DataFormats.FileDrop)
        Dim file As String = datalst(0)

        ' sourcefile keeps only the bare name, while GetData gets the full path.
        sourcefile = Path.GetFileNameWithoutExtension(file)
        GetData(file)
    End Sub

    ''' <summary>
    ''' The arrays are used from index 1. Index 0 of the one-dimensional arrays is not cleared, and
    ''' the three loops stop at 66, 33 and 32.
    ''' </summary>
    Private Sub ClearData()

        Dim i As Integer

        For i = 1 To 66
            Iessbc(i) = 0
            ind(i) = 0
            w(i) = 0
        Next

        For i = 1 To 33
            Hinged(i) = 0
            Spring(i) = 0
            ' Fc has two rows, 0 and 1, and both are cleared for each index.
            Fc(0, i) = 0
            Fc(1, i) = 0
        Next

        For i = 1 To 32
            Fd(i) = 0
            ' Rbr is set to 1 rather than 0, unlike the other arrays.
            Rbr(i) = 1
        Next

        FMax = 0
        MMax = 0
        DMax = 0

        ' Both node counters restart at 1 to match the 1-based arrays.
        CurrentNode = 1
        CopiedNode = 1

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim ans As Integer
        If Japanese = False Then
            ' vbDefaultButton2 makes No the default, so pressing Enter does not quit, and any
            ' answer except Yes returns below.
            ans = MsgBox("Are you sure to end this job?", vbQuestion + vbYesNo + vbDefaultButton2, "Confirmation")
        Else
            ans = MsgBox("仕事やめますか?", vbQuestion + vbYesNo + vbDefaultButton2, "確認")
        End If
        If ans <> vbYes Then Exit Sub
        ' IniFile is called explicitly because End terminates without raising FormClosing.
        Call IniFile()
        End
    End Sub

    Private Sub IniFile()
        Dim outfile As String = ProgramPath + "\CBeam.ini"
        Dim tw As System.IO.TextWriter
        ' Passing False overwrites the file. Encoding.Default matches the reader in Form1_Load, so
        ' a folder path with non-ASCII characters is read back as it was written.
        tw = My.Computer.FileSystem.OpenTextFileWriter(outfile, False, System.Text.Encoding.Default)

        If ShowToolTip = True Then
            tw.WriteLine("ShowToolTip")
        Else
            tw.WriteLine("NoShowToolTip")
        End If

        tw.WriteLine(CurrentPath)

        tw.WriteLine(Me.Left)
        tw.WriteLine(Me.Top)

        ' The Japanese line is written only when it applies, which is why the reader treats a
        ' missing fifth line as English.
        If Japanese = True Then tw.WriteLine("Japanese")

        tw.Close()
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        Label11.Visible = False
        Label12.Visible = False
        Label13.Visible = False
        Label14.Visible = False
        ' Form6 is closed only when stresswin says it is open, and it is closed before
        ' DesignElement runs.
        If stresswin = True Then Form6.Close()

        Call DesignElement()

        ' Show returns at once, so the buttons are disabled first. Otherwise the main window's
        ' buttons would stay usable while Form2 is open.
        Call DeActivateAllButtons()
        Form2.Show()
    End Sub

    ''' <summary>
    ''' This follows the same sequence as Button3, but opens Form3.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click

        Label11.Visible = False
        Label12.Visible = False
        Label13.Visible = False
        Label14.Visible = False
        If stresswin = True Then Form6.Close()

        Call DesignElement()

        Call DeActivateAllButtons()
        Form3.Show()
    End Sub

    ''' <summary>
    ''' This follows the same sequence as Button3, but opens Form4.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click

        Label11.Visible = False
        Label12.Visible = False
        Label13.Visible = False
        Label14.Visible = False
        If stresswin = True Then Form6.Close()

        Call DesignElement()

        Call DeActivateAllButtons()
        Form4.Show()

    End Sub

End Class
