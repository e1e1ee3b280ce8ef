' Draws a beam schematic on screen through gg and writes the same shapes as TeX picture commands.
' The first pass walks 33 nodes and draws supports, springs, hinges and the Fc(0, k) and Fc(1, k)
' arrows. The second pass walks the 32 segments between nodes and draws the Fd arrows and a shaded
' rigidity band. Iend and Istart carry support state from node to node, and j1 and jend carry
' load-run state from segment to segment. Each call overwrites CBtemp.tex, which gets bare drawing
' commands, and CBrig.tex, which gets a complete picture environment.
Imports System.Math
Imports System.IO


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draw the structure schematics 
    ''' </summary>
    Private Sub DrawStructure()

        ' Append is False, so each call replaces the previous file. Nothing shown here opens a
        ' picture environment in this file; only fs below gets one.
        Dim fileName As String
        fileName = CurrentPath & "\" & "CBtemp.tex"
        Dim fw As TextWriter = My.Computer.FileSystem.OpenTextFileWriter(fileName, False, System.Text.Encoding.Default)

        fw.WriteLine("% Structure and BC")

        fileName = CurrentPath & "\" & "CBrig.tex"
        Dim fs As TextWriter = My.Computer.FileSystem.OpenTextFileWriter(fileName, False, System.Text.Encoding.Default)

        fs.WriteLine("% Bending Rigidity")
        ' The picture is PictureBox2.Width wide and 20 high, with its origin offset to (0,-20), so
        ' every band written to fs must fit in y from -20 to 0.
        fs.WriteLine("\unitlength=.2mm")
        fs.WriteLine("\begin{picture}(" & PictureBox2.Width & ",20)(0,-20)")
        fs.WriteLine("\put(-10," & -14 & "){\scriptsize $EI$}%")

        ' The beam baseline runs from x=20 to 20+32*18=596 at y=50, with 18 units per segment.
        Dim start As Single = 20
        Dim y As Single = 50

        gg.Clear(Color.Aquamarine)
        gg.DrawLine(Pens.Black, start, y, 32 * 18 + start, y)
        ' Every TeX y value is negated because the picture's y axis points up while the screen's
        ' points down. A point 8 below the beam on screen, y0+8, becomes -y0-8.
        fw.WriteLine("\path(" & Qx(start) & "," & Qx(-y) & ")(" & Qx(32 * 18 + start) & "," & Qx(-y) & ")%")

        ' Iend holds the last support kind seen: 0 for none yet, 1 for a first simple support
        ' still lacking its base line, 2 for fixed, 3 for rotation fixed. Istart holds the node of
        ' that first simple support.
        Dim Iend As Integer = 0
        Dim Istart As Integer = 0
        Dim i, j As Integer

        ' Each node reads two consecutive Iessbc flags, at 2k-1 and 2k; for example, k=3 reads
        ' Iessbc(5) and Iessbc(6). x0 = 20+(k-1)*18 puts node 33 at 596, the right end of the
        ' beam.
        For k As Integer = 1 To 33
            i = 2 * (k - 1) + 1
            Dim x0 As Single = start + (k - 1) * 18
            Dim y0 As Single = y

            Select Case Iessbc(i)
                Case Is <> 0
                    ' First flag set and second clear: a triangle with its apex at the node and a
                    ' base 8 below and 8 wide.
                    If Iessbc(i + 1) = 0 Then

                        fw.WriteLine("% Simply Supported")
                        gg.DrawLine(Pens.Black, x0, y0, x0 - 4, y0 + 8)

                        gg.DrawLine(Pens.Black, x0 - 4, y0 + 8, x0 + 4, y0 + 8)

                        gg.DrawLine(Pens.Black, x0, y0, x0 + 4, y0 + 8)
                        fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0) & ")(" & Qx(x0 - 4) & "," & Qx(-y0 - 8) & ")%")

                        fw.WriteLine("\path(" & Qx(x0 - 4) & "," & Qx(-y0 - 8) & ")(" & Qx(x0 + 4) & "," & Qx(-y0 - 8) & ")%")
                        fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0) & ")(" & Qx(x0 + 4) & "," & Qx(-y0 - 8) & ")%")

                        If Iend <> 0 Then
                            'End support
                            gg.DrawLine(Pens.Black, x0 - 4, y0 + 12, x0 + 4, y0 + 12)
                            fw.WriteLine("\path(" & Qx(x0 - 4) & "," & Qx(-y0 - 12) & ")(" & Qx(x0 + 4) & "," & Qx(-y0 - 12) & ")%")
                        Else
                            Iend = 1
                            Istart = k
                        End If

                    Else
                        'Fixed
                        fw.WriteLine("% Fixed")
                        ' Both flags set: a bar 24 tall centred on the beam.
                        gg.DrawLine(Pens.Black, x0, y0 - 12, x0, y0 + 12)
                        fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0 + 12) & ")(" & Qx(x0) & "," & Qx(-y0 - 12) & ")%")

                        ' Hatching goes left of the bar at node 1 and right of it at every other
                        ' node. Each of the five diagonals runs from (x0, y0+4j) back 8 and up 4.
                        If k = 1 Then
                            'diagonals x 5
                            For j = -2 To 2
                                gg.DrawLine(Pens.Black, x0, y0 + j * 4, x0 - 8, y0 + (j - 1) * 4)
                                fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0 - j * 4) & ")(" & Qx(x0 - 8) & "," & Qx(-y0 - (j - 1) * 4) & ")%")
                            Next j
                        Else
                            'diagonals x 5
                            For j = -2 To 2
                                gg.DrawLine(Pens.Black, x0, y0 + j * 4, x0 + 8, y0 + (j - 1) * 4)
                                fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0 - j * 4) & ")(" & Qx(x0 + 8) & "," & Qx(-y0 - (j - 1) * 4) & ")%")
                            Next j

                            ' A simple support still waiting (Iend=1) gets its base line added
                            ' under node Istart now, after the fact. Setting Iend to 2 afterwards
                            ' stops it being added twice.
                            If Iend = 1 Then
                                'End support
                                Dim xk As Single = start + (Istart - 1) * 18
                                Dim yk As Single = y
                                gg.DrawLine(Pens.Black, xk - 4, yk + 12, xk + 4, yk + 12)
                                fw.WriteLine("\path(" & Qx(xk - 4) & "," & Qx(-yk - 12) & ")(" & Qx(xk + 4) & "," & Qx(-yk - 12) & ")%")
                            End If

                        End If

                        Iend = 2
                    End If

                Case Else
                    ' First flag clear and second set: two bars 4 apart and 16 tall. If both flags
                    ' are zero, nothing is drawn and Iend is left as it was.
                    If Iessbc(i + 1) <> 0 Then
                        fw.WriteLine("% Rotation Fixed")
                        gg.DrawLine(Pens.Black, x0 - 2, y0 - 8, x0 - 2, y0 + 8)
                        fw.WriteLine("\path(" & Qx(x0 - 2) & "," & Qx(-y0 + 8) & ")(" & Qx(x0 - 2) & "," & Qx(-y0 - 8) & ")%")
                        gg.DrawLine(Pens.Black, x0 + 2, y0 - 8, x0 + 2, y0 + 8)
                        fw.WriteLine("\path(" & Qx(x0 + 2) & "," & Qx(-y0 + 8) & ")(" & Qx(x0 + 2) & "," & Qx(-y0 - 8) & ")%")

                        ' This is the same deferred base line under node Istart as in the fixed
                        ' case.
                        If Iend = 1 Then
                            'End support
                            Dim xk As Single = start + (Istart - 1) * 18
                            Dim yk As Single = y
                            gg.DrawLine(Pens.Black, xk - 4, yk + 12, xk + 4, yk + 12)
                            fw.WriteLine("\path(" & Qx(xk - 4) & "," & Qx(-yk - 12) & ")(" & Qx(xk + 4) & "," & Qx(-yk - 12) & ")%")
                        End If

                        Iend = 3
                    End If
            End Select

            ' The zigzag hangs 28 below the node, with a ground line and four hatches reaching 8
            ' deeper. The value is printed 12 to the right, level with y0+20.
            If Spring(k) <> 0 Then
                fw.WriteLine("% Spring")
                gg.DrawLine(Pens.Black, x0, y0, x0, y0 + 4)
                fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0) & ")(" & Qx(x0) & "," & Qx(-y0 - 4) & ")%")
                gg.DrawLine(Pens.Black, x0, y0 + 4, x0 + 8, y0 + 8)
                fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0 - 4) & ")(" & Qx(x0 + 8) & "," & Qx(-y0 - 8) & ")%")

                gg.DrawLine(Pens.Black, x0 + 8, y0 + 8, x0 - 8, y0 + 12)
                fw.WriteLine("\path(" & Qx(x0 + 8) & "," & Qx(-y0 - 8) & ")(" & Qx(x0 - 8) & "," & Qx(-y0 - 12) & ")%")
                gg.DrawLine(Pens.Black, x0 - 8, y0 + 12, x0 + 8, y0 + 16)
                fw.WriteLine("\path(" & Qx(x0 - 8) & "," & Qx(-y0 - 12) & ")(" & Qx(x0 + 8) & "," & Qx(-y0 - 16) & ")%")
                gg.DrawLine(Pens.Black, x0 + 8, y0 + 16, x0 - 8, y0 + 20)
                fw.WriteLine("\path(" & Qx(x0 + 8) & "," & Qx(-y0 - 16) & ")(" & Qx(x0 - 8) & "," & Qx(-y0 - 20) & ")%")
                gg.DrawLine(Pens.Black, x0 - 8, y0 + 20, x0, y0 + 24)
                fw.WriteLine("\path(" & Qx(x0 - 8) & "," & Qx(-y0 - 20) & ")(" & Qx(x0) & "," & Qx(-y0 - 24) & ")%")
                gg.DrawLine(Pens.Black, x0, y0 + 24, x0, y0 + 28)
                fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0 - 24) & ")(" & Qx(x0) & "," & Qx(-y0 - 28) & ")%")
                gg.DrawLine(Pens.Black, x0 - 8, y0 + 28, x0 + 8, y0 + 28)
                fw.WriteLine("\path(" & Qx(x0 - 8) & "," & Qx(-y0 - 28) & ")(" & Qx(x0 + 8) & "," & Qx(-y0 - 28) & ")%")

                gg.DrawLine(Pens.Black, x0 - 8, y0 + 28, x0 - 4, y0 + 36)
                fw.WriteLine("\path(" & Qx(x0 - 8) & "," & Qx(-y0 - 28) & ")(" & Qx(x0 - 4) & "," & Qx(-y0 - 36) & ")%")
                gg.DrawLine(Pens.Black, x0 - 4, y0 + 28, x0, y0 + 36)
                fw.WriteLine("\path(" & Qx(x0 - 4) & "," & Qx(-y0 - 28) & ")(" & Qx(x0) & "," & Qx(-y0 - 36) & ")%")
                gg.DrawLine(Pens.Black, x0, y0 + 28, x0 + 4, y0 + 36)
                fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0 - 28) & ")(" & Qx(x0 + 4) & "," & Qx(-y0 - 36) & ")%")
                gg.DrawLine(Pens.Black, x0 + 4, y0 + 28, x0 + 8, y0 + 36)
                fw.WriteLine("\path(" & Qx(x0 + 4) & "," & Qx(-y0 - 28) & ")(" & Qx(x0 + 8) & "," & Qx(-y0 - 36) & ")%")

                fw.WriteLine("\put(" & Qx(x0 + 12) & "," & Qx(-y0 - 20) & "){{\scriptsize $" & Spring(k) & "$}}%")
            End If

            ' The white fill goes first so the beam line under the circle is hidden before the
            ' outline is drawn; the TeX output mirrors this with \whiten and then a plain circle.
            If Hinged(k) <> 0 Then
                fw.WriteLine("% Hinge")
                gg.FillEllipse(Brushes.White, x0 - 4, y0 - 4, 8, 8)
                fw.WriteLine("\whiten\put(" & Qx(x0) & "," & Qx(-y0) & "){\circle{6}}%")

                gg.DrawEllipse(Pens.Black, x0 - 4, y0 - 4, 8, 8)
                fw.WriteLine("\put(" & Qx(x0) & "," & Qx(-y0) & "){\circle{6}}%")
            End If

            If Fc(0, k) <> 0 Then
                'Shear
                fw.WriteLine("% Shear Force")
                fw.WriteLine("\thicklines")
                Dim sign As Single = 1
                If Fc(0, k) < 0 Then sign = -1

                ' The length is signed and scaled to 48 at FMax; for example, Fc(0, k)=FMax/2
                ' gives 24. A negative value mirrors the whole arrow below the beam, pointing up.
                ' Because this is Single division, an FMax of zero yields infinity or NaN rather
                ' than an exception.
                Dim magjump As Single = 48 * Fc(0, k) / FMax

                gg.DrawLine(Pens.Black, x0, y0 - sign * 4, x0, y0 - magjump)
                ' The TeX shaft starts at the arrowhead base, 3*4=12 from the beam, because the
                ' filled triangle written next covers the part from 4 to 12.
                fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0 + sign * 3 * 4) & ")(" & Qx(x0) & "," & Qx(-y0 + magjump) & ")%")

                ' The tip sits 4 from the beam and the base 12 from it, 4 wide. The screen draws
                ' two sides, while TeX fills the triangle between \shadingwithoutoutline and
                ' \outlinedshading.
                gg.DrawLine(Pens.Black, x0, y0 - sign * 4, x0 + 2, y0 - sign * 3 * 4)
                fw.WriteLine("\shadingwithoutoutline")
                fw.WriteLine("\blacken\path(" & Qx(x0) & "," & Qx(-y0 + sign * 4) & ")(" & Qx(x0 + 2) & "," & Qx(-y0 + sign * 3 * 4) _
                             & ")(" & Qx(x0 - 2) & "," & Qx(-y0 + sign * 3 * 4) & ")(" & Qx(x0) & "," & Qx(-y0 + sign * 4) & ")%")
                gg.DrawLine(Pens.Black, x0, y0 - sign * 4, x0 - 2, y0 - sign * 3 * 4)
                fw.WriteLine("\outlinedshading")

                fw.WriteLine("\put(" & Qx(x0 + 4) & "," & Qx(-y0 + magjump) & "){{\scriptsize $" & Fc(0, k) & "$}}%")
                fw.WriteLine("\thinlines")

            End If

            If Fc(1, k) <> 0 Then
                'moment
                fw.WriteLine("% Moment")
                fw.WriteLine("\thicklines")
                ' Only the magnitude scales the radius, up to 24 at MMax. The sign affects only
                ' the arrowhead side and the TeX arc angles.
                Dim magjump As Single = 24 * Abs(Fc(1, k)) / MMax

                gg.FillEllipse(Brushes.Black, x0 - 2, y0 - 2, 4, 4)
                fw.WriteLine("\blacken\put(" & Qx(x0) & "," & Qx(-y0) & "){\circle{2}}%")
                ' The box is centred at (x0+m/2, y0) with radius m. Going clockwise from 90
                ' degrees, the 180-degree sweep traces the left half from bottom to top. With m=24
                ' the centre is at x0+12 and the arc reaches x0-12.
                gg.DrawArc(Pens.Black, x0 - magjump / 2, y0 - magjump, 2 * magjump, 2 * magjump, 90, 180)
                ' The sign chooses between two angle ranges for the TeX arc, while the screen arc
                ' is the same half circle for both signs.
                If Fc(1, k) > 0 Then
                    fw.WriteLine("\put(" & Qx(x0 + magjump / 2) & "," & Qx(-y0) & "){\arc{" & Qx(2 * magjump) & "}{1.74533}{4.71239}}")
                Else
                    fw.WriteLine("\put(" & Qx(x0 + magjump / 2) & "," & Qx(-y0) & "){\arc{" & Qx(2 * magjump) & "}{1.57080}{4.53786}}")
                End If

                Dim sign As Single = 1
                If Fc(1, k) < 0 Then sign = -1


                ' The head sits at the bottom end of the half circle on screen for positive values
                ' and at the top end for negative ones. Its two strokes go 8 left and 4 up or
                ' down, so it points right.
                gg.DrawLine(Pens.Black, x0 + magjump / 2, y0 + sign * magjump, x0 + magjump / 2 - 2 * 4, y0 + sign * magjump + sign * 4)
                fw.WriteLine("\shadingwithoutoutline")
                fw.WriteLine("\blacken\path(" & Qx(x0 + magjump / 2) & "," & Qx(-y0 - sign * magjump) & ")(" & Qx(x0 + magjump / 2 - 2 * 4) & "," & Qx(-y0 - sign * magjump - sign * 4) _
                             & ")(" & Qx(x0 + magjump / 2 - 2 * 4) & "," & Qx(-y0 - sign * magjump + sign * 4) & ")(" & Qx(x0 + magjump / 2) & "," & Qx(-y0 - sign * magjump) & ")%")
                gg.DrawLine(Pens.Black, x0 + magjump / 2, y0 + sign * magjump, x0 + magjump / 2 - 2 * 4, y0 + sign * magjump - sign * 4)
                fw.WriteLine("\outlinedshading")

                fw.WriteLine("\put(" & Qx(x0 + magjump / 2 + 4) & "," & Qx(-y0 - sign * magjump - sign * 4) & "){{\scriptsize $" & Fc(1, k) & "$}}%")
                fw.WriteLine("\thinlines")

            End If

        Next k

        'distributed load

        Dim j1 As Integer = 0
        ' j1 is 1 while the leading arrow of the current run of loaded segments has already been
        ' drawn. jend is never reset, so only one label is written for the whole beam.
        Dim jend As Integer = 0

        ' Segment k spans x0 to x0+18 between nodes k and k+1.
        For k As Integer = 1 To 32
            Dim x0 As Single = start + (k - 1) * 18
            Dim y0 As Single = y

            'strain diagram
            Dim magjump As Single
            ' The band is centred at -10 with half-height 8*Rbr(k)/RbrMax. Rbr(k)=RbrMax spans -18
            ' to -2 inside the 20-high picture, and half of RbrMax spans -14 to -6. The repeated
            ' corners still trace one closed rectangle.
            fs.WriteLine("\shade[0.5]\path(" & Qx(x0) & "," & Qx(-10 + 8 * Rbr(k) / RbrMax) & ")(" & Qx(x0 + 18) & "," & Qx(-10 + 8 * Rbr(k) / RbrMax) _
                         & ")(" & Qx(x0 + 18) & "," & Qx(-10 + 8 * Rbr(k) / RbrMax) & ")(" & Qx(x0 + 18) & "," & Qx(-10 - 8 * Rbr(k) / RbrMax) _
                         & ")(" & Qx(x0 + 18) & "," & Qx(-10 - 8 * Rbr(k) / RbrMax) & ")(" & Qx(x0) & "," & Qx(-10 - 8 * Rbr(k) / RbrMax) _
                         & ")(" & Qx(x0) & "," & Qx(-10 - 8 * Rbr(k) / RbrMax) & ")(" & Qx(x0) & "," & Qx(-10 + 8 * Rbr(k) / RbrMax) & ")%")

            If k <> 1 Then
                ' A jump between two different nonzero values starts a new run, so a leading arrow
                ' is drawn again at the shared node.
                If Fd(k) <> 0 And Fd(k - 1) <> 0 And Fd(k) <> Fd(k - 1) Then
                    j1 = 0
                End If
            End If

            If Fd(k) <> 0 Then

                fw.WriteLine("% Distributed Load")
                Dim sign As Single = 1
                If Fd(k) < 0 Then sign = -1
                ' Only the first segment of a run draws an arrow at its left node; later segments
                ' rely on the previous segment's arrow at x0+18.
                If j1 = 0 Then
                    magjump = 24 * Fd(k) / DMax
                    gg.DrawLine(Pens.Black, x0, y0 - sign * 4, x0, y0 - sign * 4 - magjump)
                    fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0 + sign * 4) & ")(" & Qx(x0) & "," & Qx(-y0 + sign * 4 + magjump) & ")%")
                    gg.DrawLine(Pens.Black, x0, y0 - sign * 4, x0 - 2, y0 - sign * 3 * 4)
                    fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0 + sign * 4) & ")(" & Qx(x0 - 2) & "," & Qx(-y0 + sign * 3 * 4) & ")%")
                    gg.DrawLine(Pens.Black, x0, y0 - sign * 4, x0 + 2, y0 - sign * 3 * 4)
                    fw.WriteLine("\path(" & Qx(x0) & "," & Qx(-y0 + sign * 4) & ")(" & Qx(x0 + 2) & "," & Qx(-y0 + sign * 3 * 4) & ")%")
                    j1 = 1
                End If

                ' k1 = 1 and 2 place arrows at x0+9 and x0+18.
                For k1 As Integer = 1 To 2

                    Dim xa As Single = x0 + 18 * k1 / 2
                    Dim ya As Single = y0

                    ' magjump keeps its sign here, so positive loads sit above the beam with heads
                    ' toward it, and negative loads mirror below.
                    magjump = 24 * Fd(k) / DMax
                    gg.DrawLine(Pens.Black, xa, ya - sign * 4, xa, ya - sign * 4 - magjump)
                    fw.WriteLine("\path(" & Qx(xa) & "," & Qx(-ya + sign * 4) & ")(" & Qx(xa) & "," & Qx(-ya + sign * 4 + magjump) & ")%")
                    gg.DrawLine(Pens.Black, xa, ya - sign * 4, xa - 2, ya - sign * 3 * 4)
                    fw.WriteLine("\path(" & Qx(xa) & "," & Qx(-ya + sign * 4) & ")(" & Qx(xa - 2) & "," & Qx(-ya + sign * 3 * 4) & ")%")
                    gg.DrawLine(Pens.Black, xa, ya - sign * 4, xa + 2, ya - sign * 3 * 4)
                    fw.WriteLine("\path(" & Qx(xa) & "," & Qx(-ya + sign * 4) & ")(" & Qx(xa + 2) & "," & Qx(-ya + sign * 3 * 4) & ")%")

                Next k1

                magjump = 24 * Fd(k) / DMax
                ' The top line joins the arrow tails across the whole segment, so adjacent loaded
                ' segments form one continuous edge.
                gg.DrawLine(Pens.Black, x0 + 18, y0 - sign * 4 - magjump, x0, y0 - sign * 4 - magjump)
                fw.WriteLine("\path(" & Qx(x0 + 18) & "," & Qx(-y0 + sign * 4 + magjump) & ")(" & Qx(x0) & "," & Qx(-y0 + sign * 4 + magjump) & ")%")

                ' Only the first loaded segment on the beam is labelled; later runs, even with
                ' other values, get no text.
                If jend = 0 Then
                    ' add some text
                    fw.WriteLine("\put(" & Qx(x0) & "," & Qx(-y0 + magjump + 8) & "){{\scriptsize $" & Fd(k) & "$}}%")
                    jend = 1
                End If
            Else
                ' A zero segment ends the run, so the next loaded segment draws its own leading
                ' arrow.
                j1 = 0

            End If

        Next k

        fw.WriteLine("% End of Structure and BC")
        fw.Close()


        ' This closes the picture opened on fs at the start; fw was closed above without any
        ' picture wrapper.
        fs.WriteLine("\end{picture}")
        fs.Close()

    End Sub


End Class
