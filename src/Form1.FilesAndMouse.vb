' Saves the beam model to a plain text file and loads it back, paints a panel on three drawing
' surfaces naming the output files, and lets mouse clicks on the beam picture copy conditions
' between nodes and elements. Button7 writes the arrays Iessbc, Fc, Hinged, Spring, Rbr and Fd in
' a fixed order. Button8 reads them back through GetData, which pulls every line through chkedata
' so that a missing line triggers a single warning. In PictureBox1_MouseClick, a right click
' stores a node or element number in CopiedNode, and a later left click copies that number's data
' into the clicked node or element.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the name of the last file saved or opened, without folder or extension, for the
    ''' messages shown in Label9.
    ''' </summary>
    Dim sourcefile As String

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Label11.Visible = False
        Label12.Visible = False
        Label13.Visible = False
        Label14.Visible = False

        ' The stress window is closed whenever stresswin is set, before any file dialog opens.
        If stresswin Then Form6.Close()

        SaveFileDialog1.FileName = "CBeam.cbm" : SaveFileDialog1.Filter = "CBeam Data files (*.cbm) | *.cbm" : SaveFileDialog1.FilterIndex = 1
        If Japanese = False Then
            SaveFileDialog1.Title = "Enter or choose an output filename of CBeam data"
        Else
            SaveFileDialog1.Title = "CBeam データの出力ファイル名の指定あるいは選択"
        End If

        SaveFileDialog1.InitialDirectory = CurrentPath

        ' Cancelling the dialog returns before sourcefile, Label9, the file or CurrentPath change.
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        sourcefile = Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)

        If Japanese = False Then
            Label9.Text = "Saved into the file `" & sourcefile & "'."
        Else
            Label9.Text = "`" & sourcefile & "' に保存されました。"
        End If

        ' The False argument overwrites an existing file instead of appending to it. The system
        ' default encoding is the same one GetData reads with.
        Dim tw As TextWriter = My.Computer.FileSystem.OpenTextFileWriter(SaveFileDialog1.FileName, False, System.Text.Encoding.Default)

        Dim i As Integer

        ' The record order here must match GetData exactly: 66 support flags, then four values for
        ' each of the 33 nodes, then two for each of the 32 elements, 262 lines in all. Nothing in
        ' the file marks where a section ends, so one extra or missing line shifts every later
        ' value. Numbers are written in the invariant culture, with a decimal point, as Val reads them.
        For i = 1 To 66
            ' Iessbc holds two flags per node, so 66 flags cover 33 nodes. Node n uses slots
            ' 2*(n-1)+1 and 2*(n-1)+2; for example, node 5 uses slots 9 and 10.
            tw.WriteLine(Iessbc(i))
        Next

        For i = 1 To 33
            ' Judging by the mouse handler's messages, Fc(0, i) is the shear applied at node i and
            ' Fc(1, i) is the moment applied there.
            tw.WriteLine(Fc(0, i).ToString(Globalization.CultureInfo.InvariantCulture))
            tw.WriteLine(Fc(1, i).ToString(Globalization.CultureInfo.InvariantCulture))
            tw.WriteLine(Hinged(i))
            tw.WriteLine(Spring(i).ToString(Globalization.CultureInfo.InvariantCulture))
        Next

        For i = 1 To 32
            tw.WriteLine(Rbr(i).ToString(Globalization.CultureInfo.InvariantCulture))
            tw.WriteLine(Fd(i).ToString(Globalization.CultureInfo.InvariantCulture))
        Next

        ' Closing flushes the writer's buffer; without it, the last records might not reach the
        ' file.
        tw.Close()

        ' Remembering the folder makes the next open or save dialog start there. Label10_Click
        ' also builds its file paths from this folder.
        CurrentPath = Path.GetDirectoryName(SaveFileDialog1.FileName)

    End Sub
    ''' <summary>
    ''' Mirrors Button7_Click for input. Here the dialog only chooses the file; GetData does all of
    ''' the reading.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Label11.Visible = False
        Label12.Visible = False
        Label13.Visible = False
        Label14.Visible = False

        If stresswin Then Form6.Close()

        OpenFileDialog1.FileName = "CBeam.cbm" : OpenFileDialog1.Filter = "CBeam Data files (*.cbm) | *.cbm" : OpenFileDialog1.FilterIndex = 1
        If Japanese = False Then
            OpenFileDialog1.Title = "Enter or choose an input filename of CBeam data"
        Else
            OpenFileDialog1.Title = "CBeam に読み込むデータファイル名の指定あるいは選択"
        End If

        OpenFileDialog1.InitialDirectory = CurrentPath

        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        sourcefile = Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName)

        GetData(OpenFileDialog1.FileName)
    End Sub
    ''' <summary>
    ''' Reads back the 262 records in the order Button7_Click wrote them, converting each with Val.
    ''' Val always parses with a decimal point and returns 0 for an empty line, so a short file
    ''' still fills every slot, with zeros after the break. The screen is redrawn afterwards even if
    ''' the file was bad.
    ''' </summary>
    Private Sub GetData(ByVal s As String)
        If Japanese = False Then
            Label9.Text = "The file `" & sourcefile & "' was loaded."
        Else
            Label9.Text = "`" & sourcefile & "' が読み込まれました。"
        End If

        Dim tr As TextReader = My.Computer.FileSystem.OpenTextFileReader(s, System.Text.Encoding.Default)

        ' Resetting the flag lets each load raise its own warning, but at most once.
        inputerror = False
        Dim i As Integer

        For i = 1 To 66
            Iessbc(i) = Val(chkedata(tr))
        Next

        For i = 1 To 33
            Fc(0, i) = Val(chkedata(tr))
            Fc(1, i) = Val(chkedata(tr))
            Hinged(i) = Val(chkedata(tr))
            Spring(i) = Val(chkedata(tr))
        Next

        For i = 1 To 32
            Rbr(i) = Val(chkedata(tr))
            Fd(i) = Val(chkedata(tr))
        Next

        tr.Close()
        CurrentPath = Path.GetDirectoryName(s)

        ' Only after a bad file, any rigidity ratio of zero or less (for example, the 0 that Val
        ' gives for a missing line) is raised to 1. This ensures no element reaches DesignElement
        ' with a zero or negative ratio.
        If inputerror Then
            For i = 1 To 32
                If Rbr(i) <= 0 Then Rbr(i) = 1
            Next
        End If

        ' Each of the three surfaces is wiped to its background colour, and then DesignElement
        ' runs on the arrays just loaded.
        gg.Clear(Color.Aquamarine) : gh.Clear(Color.PaleTurquoise) : gp.Clear(Color.LightSteelBlue) : DesignElement()
    End Sub
    ''' <summary>
    ''' Set by chkedata on the first empty line and cleared at the start of GetData. GetData also
    ''' uses it to decide whether to repair Rbr.
    ''' </summary>
    Private inputerror As Boolean
    ''' <summary>
    ''' Returns the next line unchanged; the only side effect is the warning. At the end of the
    ''' file, ReadLine returns Nothing, which VB's = operator treats as equal to "". A truncated
    ''' file therefore warns once and then keeps yielding empty values.
    ''' </summary>
    Private Function chkedata(ByVal tr As TextReader) As String
        Dim dataall As String = tr.ReadLine
        If inputerror = False And dataall = "" Then
            inputerror = True
            If Japanese = False Then
                MsgBox("The input file may be a damaged or wrong one." & vbNewLine _
                & "Or the input file was the one for the old-version CBeam program.", MsgBoxStyle.Exclamation, "Damaged or wrong input file!")
            Else
                MsgBox("ファイルが壊れているか，CBeam のデータではないかも。" & vbNewLine _
                & "あるいは旧版 CBeam のデータファイルかもしれません。", MsgBoxStyle.Exclamation, "不良な入力ファイル!")
            End If
        End If
        Return dataall
    End Function
    ''' <summary>
    ''' Shows Form7 and writes onto gg, gh and gp where results and LaTeX sources will be written,
    ''' all inside CurrentPath.
    ''' </summary>
    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click, PictureBox5.Click, PictureBox6.Click, PictureBox7.Click, PictureBox8.Click, PictureBox9.Click,
        PictureBox10.Click, PictureBox11.Click, PictureBox12.Click, PictureBox13.Click, PictureBox14.Click, PictureBox15.Click, PictureBox16.Click,
        PictureBox17.Click, PictureBox18.Click
        Form7.Show()
        If Japanese = False Then
            gg.DrawString("Data and results analyzed last will be saved onto the file;", aFont, Brushes.Black, 60, 30)
        Else
            gg.DrawString("データと解析結果は次のファイルに保存されます。", jFont, Brushes.Black, 60, 30)
        End If
        Dim pdirectory As String = ""
        Dim filename As String = CurrentPath & "\CntBeam.csv"
        Dim islash As Integer
        ' A path longer than 60 characters is split after the last backslash found within its
        ' first 60 characters. The folder goes on one line and the file name, indented, on the
        ' next. For example, with a backslash at position 55, characters 1 to 55 form the first
        ' line. If there is no backslash in that range, islash is 0, the folder part is empty and
        ' the whole path goes on the second line.
        If Len(filename) > 60 Then
            islash = InStrRev(filename, "\", 60)
            pdirectory = Mid(filename, 1, islash)
            filename = Mid(filename, islash + 1)
            gg.DrawString("     " & pdirectory, aFont, Brushes.Black, 60, 50)
            gg.DrawString("         " & filename & ".", aFont, Brushes.Black, 60, 70)
        Else
            gg.DrawString("     " & filename & ".", aFont, Brushes.Black, 60, 50)
        End If
        If Japanese = False Then
            gh.DrawString("The corresponding LaTeX sources will be saved onto the files;", aFont, Brushes.Black, 60, 60)
        Else
            gh.DrawString("対応した LaTeX ソースも次のファイルに保存されます。", jFont, Brushes.Black, 60, 60)
        End If
        pdirectory = ""
        filename = CurrentPath & "\CBxyz.tex"
        ' jy records the y position of the last path line drawn, 80 or 100, so the xyz note always
        ' sits 20 pixels below it.
        Dim jy As Integer = 80
        If Len(filename) > 60 Then
            islash = InStrRev(filename, "\", 60)
            pdirectory = Mid(filename, 1, islash)
            filename = Mid(filename, islash + 1)
            gh.DrawString("     " & pdirectory, aFont, Brushes.Black, 60, 80)
            gh.DrawString("         " & filename & ".", aFont, Brushes.Black, 60, 100)
            jy = 100
        Else
            gh.DrawString("     " & filename & ".", aFont, Brushes.Black, 60, 80)
        End If
        If Japanese = False Then
            gh.DrawString("     xyz = disp, mom, shr for displacement, moment and shear diagrams", aFont, Brushes.Black, 60, jy + 20)
            gp.DrawString("Please read the file `CBeam.pdf' for usage if necessary.", aFont, Brushes.Black, 60, 80)
        Else
            gh.DrawString("     xyz = disp, mom, shr がそれぞれ変位・モーメント・せん断力図", jFont, Brushes.Black, 60, jy + 20)
            gp.DrawString("必要に応じて，使い方については `CBeam.pdf' をどうぞ。", jFont, Brushes.Black, 60, 80)
        End If
    End Sub

    ''' <summary>
    ''' Ignored while Button1 is disabled. The x coordinate selects both a node and an element, and
    ''' the y coordinate picks one of four horizontal bands. A right click only remembers a number,
    ''' while a left click copies from it. Holding Ctrl during a left click also runs the matching
    ''' button handler.
    ''' </summary>
    Private Sub PictureBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseClick
        If Button1.Enabled = False Then Exit Sub
        Dim ctrlpressed As Boolean
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            ctrlpressed = True
        Else
            ctrlpressed = False
        End If

        Call SetNode(0, CurrentNode) 'clear trace of the last mark
        Dim e1, e2, js As Integer
        Dim gmx, gmy As Single

        gmx = e.Location.X
        ' Assigning the Single result to an Integer rounds it. Element n is therefore nearest x =
        ' 11 + 18n, while node n is nearest x = 2 + 18n (node 1 at x 20). For example, x = 100
        ' gives e2 = round(89/18) = 5 and e1 = round(98/18) = 5. Both values are clamped to the 32
        ' elements and 33 nodes.
        e2 = (gmx - 20 + 9) / 18
        If e2 < 1 Then e2 = 1
        If e2 > 32 Then e2 = 32
        gmx = gmx - 20 + 18 'Note 18 = 20 - 2 ( = Width - 2 )

        e1 = gmx / 18
        If e1 < 1 Then e1 = 1
        If e1 > 33 Then e1 = 33
        gmy = e.Location.Y

        Label11.Visible = True

        ' Bands from top to bottom are: distributed load on an element, loads at a node, supports
        ' at a node, and element rigidity. Magenta marks the element-based bands. CopiedNode is
        ' shared by all four bands, so a number stored in one band is used as-is when a left click
        ' falls in another.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Label11.ForeColor = Color.Black
            If gmy > PictureBox1.Height / 2 Then
                If gmy > 3 * PictureBox1.Height / 4 Then
                    Label11.ForeColor = Color.Magenta
                    If Japanese = False Then
                        Label11.Text = "Bending rigidity of the element #" & e2 & " is temporarily saved."
                    Else
                        Label11.Text = "要素#" & e2 & " の剛性比を一時的に記憶。"
                    End If

                    CopiedNode = e2
                Else
                    If Japanese = False Then
                        Label11.Text = "Support conditions at the node #" & e1 & " are temporarily saved."
                    Else
                        Label11.Text = "節点#" & e1 & " の支持条件を一時的に記憶。"
                    End If
                    CopiedNode = e1
                End If
            ElseIf gmy > PictureBox1.Height / 4 Then
                If Japanese = False Then
                    Label11.Text = "Loading conditions at the node #" & e1 & " are temporarily saved."
                Else
                    Label11.Text = "節点#" & e1 & " の荷重条件を一時的に記憶。"
                End If
                CopiedNode = e1
            Else
                Label11.ForeColor = Color.Magenta
                If Japanese = False Then
                    Label11.Text = "Distributed load on the element #" & e2 & " is temporarily saved."
                Else
                    Label11.Text = "要素#" & e2 & " の分布外力条件を一時的に記憶。"
                End If
                CopiedNode = e2
            End If
        Else
            ' Left click copies data from CopiedNode into the clicked node or element, then marks
            ' that target as CurrentNode.
            Label11.ForeColor = Color.Black
            If gmy > PictureBox1.Height / 2 Then
                If gmy > 3 * PictureBox1.Height / 4 Then
                    ' Rigidity is copied without any check. Holding Ctrl also runs Button6_Click.
                    Rbr(e2) = Rbr(CopiedNode)
                    If Japanese = False Then
                        Label11.Text = "Bending rigidity of the element #" & CopiedNode & " has been copied to the element #" & e2 & "."
                    Else
                        Label11.Text = "要素#" & CopiedNode & " の剛性比を要素#" & e2 & " にコピー。"
                    End If

                    SetRigidity()
                    SetNode(1, e2)
                    CurrentNode = e2
                    If ctrlpressed Then Button6_Click(sender, e)
                Else
                    ' The support copy is refused, with a red message and no change, in four
                    ' cases. The first: the target carries a shear load and the source's first
                    ' flag is set. The second: the target carries a moment and the source's second
                    ' flag is set or the source is hinged. The third: the target is end node 1 or
                    ' 33 and the source is hinged. The fourth: the source has both flags set and
                    ' the target is an interior node.
                    If Fc(0, e1) <> 0 And Iessbc(2 * (CopiedNode - 1) + 1) <> 0 Then
                        Label11.ForeColor = Color.Red
                        If Japanese = False Then
                            Label11.Text = "Support conditions at the node #" & CopiedNode & " cannot be copied to the node #" & e1 & "."
                        Else
                            Label11.Text = "節点#" & CopiedNode & " の支持条件は，節点#" & e1 & " にはコピーできません。"
                        End If

                        Exit Sub

                    ElseIf Fc(1, e1) <> 0 And _
                    (Iessbc(2 * (CopiedNode - 1) + 2) <> 0 Or Hinged(CopiedNode) <> 0) Then
                        Label11.ForeColor = Color.Red
                        If Japanese = False Then
                            Label11.Text = "Support conditions at the node #" & CopiedNode & " cannot be copied to the node #" & e1 & "."
                        Else
                            Label11.Text = "節点#" & CopiedNode & " の支持条件は，節点#" & e1 & " にはコピーできません。"
                        End If

                        Exit Sub

                    ElseIf (e1 = 1 Or e1 = 33) And Hinged(CopiedNode) <> 0 Then
                        Label11.ForeColor = Color.Red
                        If Japanese = False Then
                            Label11.Text = "Support conditions at the node #" & CopiedNode & " cannot be copied to the node #" & e1 & "."
                        Else
                            Label11.Text = "節点#" & CopiedNode & " の支持条件は，節点#" & e1 & " にはコピーできません。"
                        End If

                        Exit Sub


                    ElseIf Iessbc(2 * (CopiedNode - 1) + 1) <> 0 And Iessbc(2 * (CopiedNode - 1) + 2) <> 0 _
                    And e1 <> 1 And e1 <> 33 Then
                        Label11.ForeColor = Color.Red
                        If Japanese = False Then
                            Label11.Text = "Support conditions at the node #" & CopiedNode & " cannot be copied to the node #" & e1 & "."
                        Else
                            Label11.Text = "節点#" & CopiedNode & " の支持条件は，節点#" & e1 & " にはコピーできません。"
                        End If

                        Exit Sub

                    End If

                    If Japanese = False Then
                        Label11.Text = "Support conditions at the node #" & CopiedNode & " have been copied to the node #" & e1 & "."
                    Else
                        Label11.Text = "節点#" & CopiedNode & " の支持条件を節点#" & e1 & " にコピー。"
                    End If

                    ' Copies both flags, the spring and the hinge. Every support symbol at the
                    ' node is then cleared with mode 0 before only the applicable ones are drawn
                    ' again, so no old symbol remains.
                    Iessbc(2 * (e1 - 1) + 1) = Iessbc(2 * (CopiedNode - 1) + 1)
                    Iessbc(2 * (e1 - 1) + 2) = Iessbc(2 * (CopiedNode - 1) + 2)
                    Spring(e1) = Spring(CopiedNode)
                    Hinged(e1) = Hinged(CopiedNode)
                    SpringSet(0, e1)
                    HingeSet(0, e1)
                    FixedSup(0, e1)
                    SimpleSup(0, e1)
                    RotationFix(0, e1)

                    If Spring(e1) <> 0 Then SpringSet(1, e1)
                    If Hinged(e1) <> 0 Then HingeSet(1, e1)
                    ' Both flags set draws FixedSup, only the first draws SimpleSup, and only the
                    ' second draws RotationFix.
                    If Iessbc(2 * (e1 - 1) + 1) <> 0 Then
                        If Iessbc(2 * (e1 - 1) + 2) <> 0 Then
                            FixedSup(1, e1)
                        Else
                            SimpleSup(1, e1)
                        End If
                    ElseIf Iessbc(2 * (e1 - 1) + 2) <> 0 Then
                        RotationFix(1, e1)
                    End If

                    SetNode(1, e1)
                    CurrentNode = e1
                    ' Holding Ctrl also runs Button3_Click after the support copy.
                    If ctrlpressed Then Button3_Click(sender, e)
                End If
            ElseIf gmy > PictureBox1.Height / 4 Then
                ' Mirrors the support checks with the roles swapped: the source's loads are tested
                ' against the target's own supports and hinge. A refused copy changes nothing.
                If Fc(0, CopiedNode) <> 0 And Iessbc(2 * (e1 - 1) + 1) <> 0 Then
                    Label11.ForeColor = Color.Red
                    If Japanese = False Then
                        Label11.Text = "Loading conditions at the node #" & CopiedNode & " cannot be copied to the node #" & e1 & "."
                    Else
                        Label11.Text = "節点#" & CopiedNode & " の外力条件は，節点#" & e1 & " にはコピーできません。"
                    End If
                    Exit Sub

                ElseIf Fc(1, CopiedNode) <> 0 And _
                (Iessbc(2 * (e1 - 1) + 2) <> 0 Or Hinged(e1) <> 0) Then
                    Label11.ForeColor = Color.Red
                    If Japanese = False Then
                        Label11.Text = "Loading conditions at the node #" & CopiedNode & " cannot be copied to the node #" & e1 & "."
                    Else
                        Label11.Text = "節点#" & CopiedNode & " の外力条件は，節点#" & e1 & " にはコピーできません。"
                    End If

                    Exit Sub
                End If

                If Japanese = False Then
                    Label11.Text = "Loading conditions at the node #" & CopiedNode & " have been copied to the node #" & e1 & "."
                Else
                    Label11.Text = "節点#" & CopiedNode & " の外力条件を節点#" & e1 & " にコピー。"
                End If

                ' With Ctrl held, both loads are overwritten without asking, even by zero, and
                ' then Button4_Click runs.
                If ctrlpressed Then
                    Fc(0, e1) = Fc(0, CopiedNode)
                    ShearSet(0, e1)
                    If Fc(0, e1) <> 0 Then ShearSet(1, e1)
                    Fc(1, e1) = Fc(1, CopiedNode)
                    MomentSet(0, e1)
                    If Fc(1, e1) <> 0 Then MomentSet(1, e1)
                    SetNode(1, e1)
                    CurrentNode = e1
                    Button4_Click(sender, e)
                Else
                    ' Without Ctrl, a zero target is filled silently and an equal value is left
                    ' alone. A different nonzero value prompts, with No as the default button. For
                    ' example, target 0 and source 5 gives 5; target 3 and source 5 asks first.
                    If Fc(0, e1) = 0.0# Then
                        Fc(0, e1) = Fc(0, CopiedNode)
                    ElseIf Fc(0, e1) <> Fc(0, CopiedNode) Then
                        If Japanese = False Then
                            js = MsgBox("Do you want to replace the applied shear [" & Fc(0, e1) & "] by [" & Fc(0, CopiedNode) & "]?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Confirmation")
                        Else
                            js = MsgBox("せん断外力の値 [" & Fc(0, e1) & "] を [" & Fc(0, CopiedNode) & "] と置き換えますか?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "確認")
                        End If
                        If js = vbYes Then Fc(0, e1) = Fc(0, CopiedNode)
                    End If
                    ' The shear symbol is cleared and redrawn only if a shear remains; the moment
                    ' symbol is handled the same way below.
                    ShearSet(0, e1)
                    If Fc(0, e1) <> 0 Then ShearSet(1, e1)
                    If Fc(1, e1) = 0.0# Then
                        Fc(1, e1) = Fc(1, CopiedNode)
                    ElseIf Fc(1, e1) <> Fc(1, CopiedNode) Then
                        If Japanese = False Then
                            js = MsgBox("Do you want to replace the applied moment [" & Fc(1, e1) & "] by [" & Fc(1, CopiedNode) & "]?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Confirmation")
                        Else
                            js = MsgBox("モーメント荷重の値 [" & Fc(1, e1) & "] を [" & Fc(1, CopiedNode) & "] と置き換えますか?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "確認")
                        End If
                        If js = vbYes Then Fc(1, e1) = Fc(1, CopiedNode)
                    End If
                    MomentSet(0, e1)
                    If Fc(1, e1) <> 0 Then MomentSet(1, e1)
                    SetNode(1, e1)
                    CurrentNode = e1
                End If
            Else
                ' The distributed load is copied without checks. Holding Ctrl also runs
                ' Button5_Click.
                Fd(e2) = Fd(CopiedNode)
                If Japanese = False Then
                    Label11.Text = "Distributed load on the element #" & CopiedNode & " has been copied to the element #" & e2 & "."
                Else
                    Label11.Text = "要素#" & CopiedNode & " の分布外力条件を要素#" & e2 & " にコピー。"
                End If
                SetDistrib()
                SetNode(1, e2)
                CurrentNode = e2
                If ctrlpressed Then Button5_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the deflection, moment or shear picture acts as Button1 only while Button3
    ''' is enabled.
    ''' </summary>
    Private Sub PictureBox2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.DoubleClick, PictureBox3.DoubleClick, PictureBox4.DoubleClick
        If Button3.Enabled = False Then Exit Sub
        Call Button1_Click(sender, e)
    End Sub
End Class
