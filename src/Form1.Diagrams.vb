' Draws the continuous-beam moment, shear and deflection diagrams on the form's graphics surfaces
' and writes each one as a LaTeX picture file. DoGraphics walks 32 equal elements from left to
' right and rebuilds each element's end forces from the global displacement vector F. It then
' extends running polylines whose last point carries over from one element to the next. Each
' screen segment is echoed as a \path line in CBmom.tex, CBshr.tex or CBdisp.tex. The displacement
' file also receives the lines of CBtemp.tex, which is read right after DrawStructure returns and
' must exist by then.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Do the graphics (DoGraphics)"
    ''' <summary>
    ''' Horizontal layout is fixed: element i spans x = 20 + (i-1)*18 to 20 + i*18, so 32 elements
    ''' end at 596. MaxDisplacement, MaxShear and MaxMoment divide every plotted value and must be
    ''' nonzero for finite coordinates.
    ''' </summary>
    Private Sub DoGraphics()
        Dim RightPosition As Single
        Dim MomentTop As Single
        Dim ShearTop As Single
        Dim DispTop As Single
        Dim k As Single
        Dim m As Single
        Dim FilePath As String
        Dim Sf As Double() = New Double(4) {}
        Dim DispLeft As Single
        Dim MomentLeft As Single
        Dim ShearLeft As Single
        Dim Q0 As Single
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer
        Dim i1 As Integer
        Dim LineString As String
        Dim SF0 As Double() = New Double(4) {}
        Dim TextIn As System.IO.TextReader
        Dim r As Double(,) = New Double(4, 4) {}
        Dim DispLast As Single
        Dim Momentlast As Single
        Dim Shearlast As Single
        Dim Qav As Single
        Dim c4 As Single
        Dim c3 As Single
        Dim c2 As Single
        Dim c1 As Single
        Dim c0 As Single
        ' k and m are vertical scales: a displacement equal to MaxDisplacement sits 40 units from
        ' its baseline at 50, and a peak moment or shear sits 90 units from the baseline at 100.
        k = 40.0F
        m = 90.0F
        ' LaTeX for the xy 
        FilePath = CurrentPath + "\CBdisp.tex"
        Dim drw As System.IO.TextWriter = My.Computer.FileSystem.OpenTextFileWriter(FilePath, False, System.Text.Encoding.Default)
        ' The hour is space-padded and the minute zero-padded to two characters, so 9:05 becomes "
        ' 9:05". Weekday returns 1..7, so wday is indexed 0..6 and "day" is appended to the
        ' result.
        drw.WriteLine("% CBeam LaTeX output at " + VB.Right(" " + CStr(Hour(cbeamdate)), 2) + ":" + VB.Right("0" + CStr(Minute(cbeamdate)), 2) + " of " + CStr(Year(cbeamdate)) + "/" + CStr(Month(cbeamdate)) + "/" + CStr(VB.Day(cbeamdate)) + " (" + wday(Weekday(cbeamdate) - 1) + "day)")
        drw.WriteLine("% Displacement and BCs")
        drw.WriteLine("\unitlength=.2mm")
        ' Each file is opened with append False, so every run overwrites it. The picture size
        ' comes from the matching PictureBox, with the origin shifted by -100 in y.
        drw.WriteLine("\begin{picture}(" + CStr(PictureBox2.Width) + "," + CStr(PictureBox2.Height) + ")(0,-100)")

        ' LaTeX for moment
        FilePath = CurrentPath + "\CBmom.tex"
        Dim momf As System.IO.TextWriter = My.Computer.FileSystem.OpenTextFileWriter(FilePath, False, System.Text.Encoding.Default)
        momf.WriteLine("% CBeam LaTeX output at " + VB.Right(" " + CStr(Hour(cbeamdate)), 2) + ":" + VB.Right("0" + CStr(Minute(cbeamdate)), 2) + " of " + CStr(Year(cbeamdate)) + "/" + CStr(Month(cbeamdate)) + "/" + CStr(VB.Day(cbeamdate)) + " (" + wday(Weekday(cbeamdate) - 1) + "day)")
        momf.WriteLine("% Moment")
        momf.WriteLine("\unitlength=.2mm")
        momf.WriteLine("\begin{picture}(" + CStr(PictureBox3.Width) + "," + CStr(PictureBox3.Height / 2) + ")(0,-100)")

        ' LaTeX for shear
        FilePath = CurrentPath + "\CBshr.tex"
        Dim shrf As System.IO.TextWriter = My.Computer.FileSystem.OpenTextFileWriter(FilePath, False, System.Text.Encoding.Default)
        shrf.WriteLine("% CBeam LaTeX output at " + VB.Right(" " + CStr(Hour(cbeamdate)), 2) + ":" + VB.Right("0" + CStr(Minute(cbeamdate)), 2) + " of " + CStr(Year(cbeamdate)) + "/" + CStr(Month(cbeamdate)) + "/" + CStr(VB.Day(cbeamdate)) + " (" + wday(Weekday(cbeamdate) - 1) + "day)")
        shrf.WriteLine("% Shear")
        shrf.WriteLine("\unitlength=.2mm")
        shrf.WriteLine("\begin{picture}(" + CStr(PictureBox4.Width) + "," + CStr(PictureBox4.Height / 2) + ")(0,-100)")

        ' DrawStructure runs before CBtemp.tex is opened, and that file's lines are then copied
        ' verbatim into the displacement picture.
        DrawStructure()

        ' Put the general input text
        FilePath = CurrentPath + "\CBtemp.tex"
        TextIn = My.Computer.FileSystem.OpenTextFileReader(FilePath, System.Text.Encoding.Default)
        LineString = TextIn.ReadLine()
        Do Until LineString Is Nothing
            drw.WriteLine(LineString)
            LineString = TextIn.ReadLine()
        Loop
        TextIn.Close()

        drw.WriteLine("\Thicklines")
        ' Draw the axes
        gh.Clear(Color.PaleTurquoise)
        ' The axis runs from x = 20 to 596 at the baseline y = 100, which matches the 32 × 18
        ' element layout.
        gh.DrawLine(Pens.Black, 20.0F, 100.0F, 596.0F, 100.0F)
        ' Y values are negated before formatting because the form's y grows downward while the
        ' LaTeX picture's y grows upward.
        momf.WriteLine("\path(" + Qx(20.0F) + "," + Qy(-100.0F) + ")(" + Qx(596.0F) + "," + Qy(-100.0F) + ")%")
        momf.WriteLine("\put(-10," + Qy(-108.0F) + "){\scriptsize $\frac{ML}{EI}$}%")
        momf.WriteLine("% \input{CBtemp.tex}% uncomment if you want to draw structure and BC")
        momf.WriteLine("\Thicklines")
        gp.Clear(Color.LightSteelBlue)
        gp.DrawLine(Pens.Black, 20.0F, 100.0F, 596.0F, 100.0F)
        shrf.WriteLine("\path(" + Qx(20.0F) + "," + Qy(-100.0F) + ")(" + Qx(596.0F) + "," + Qy(-100.0F) + ")%")
        shrf.WriteLine("\put(-10," + Qy(-108.0F) + "){\scriptsize $\frac{SL^2}{EI}$}%")
        shrf.WriteLine("% \input{CBtemp.tex}% uncomment if you want to draw structure and BC")
        shrf.WriteLine("\Thicklines")

        ' Each diagram keeps its own pen position (Left/last). The moment and shear pens start on
        ' the baseline, while the displacement pen starts at the plotted value of the first DOF.
        DispLeft = 20.0F
        DispLast = 50.0F + k * CSng(F(1)) / MaxDisplacement
        MomentLeft = 20.0F
        Momentlast = 100.0F
        ShearLeft = 20.0F
        Shearlast = 100.0F
        For i = 1 To 32
            ' i1 is the first global DOF of element i, which takes four consecutive entries of F.
            ' For example, element 1 uses F(1..4), element 2 uses F(3..6), and element 32 uses
            ' F(63..66).
            i1 = 2 * (i - 1) + 1
            ' Re-form DOFs from disp vector
            For j = 1 To 4
                SF0(j) = F(i1 + j - 1)
                For n = 1 To 4
                    ' r is the local stiffness Sl scaled by the element factor Rbr(i). Indices 0
                    ' of r, Sf and SF0 are unused.
                    r(j, n) = Rbr(i) * Sl(j, n)
                Next
            Next
            If Hinged(i) Then
                ' For a hinged element, the second DOF is recomputed so that row 2 of r·SF0 plus
                ' the load term Fd/12 equals zero. This makes the end moment Sf(2) computed below
                ' exactly zero.
                SF0(2) = -(Fd(i) / 12.0 / Rbr(i) + Sl(2, 1) * SF0(1) + Sl(2, 3) * SF0(3) + Sl(2, 4) * SF0(4)) / Sl(2, 2)
            End If
            ' Sf starts as the fixed-end forces of the uniform load Fd(i), with shears of -Fd/2 at
            ' each end and moments of ±Fd/12. Adding r·SF0 below turns these into the member end
            ' forces.
            Sf(1) = -Fd(i) / 2.0
            Sf(2) = Fd(i) / 12.0
            Sf(3) = -Fd(i) / 2.0
            Sf(4) = -Fd(i) / 12.0
            For n = 1 To 4
                For j = 1 To 4
                    Sf(n) = Sf(n) + r(n, j) * SF0(j)
                Next
            Next
            RightPosition = 20.0F + (i - 1) * 18.0F
            ' The left-end shear is plotted as 100 + m*Sf(1)/MaxShear, and its label shows -Sf(1).
            ' Positive shear therefore appears above the baseline.
            ShearTop = CSng(100.0 + m * Sf(1) / MaxShear)
            ' Then the qts. in the member, 2 at a time
            If i = 1 Then
                ' Only the first element draws a thin segment from the baseline at x = 20 up to
                ' its first shear value and labels that value.
                gp.DrawLine(Pens.Black, ShearLeft, Shearlast, RightPosition, ShearTop)
                shrf.WriteLine("\thinlines")
                shrf.WriteLine("\path(" + Qx(ShearLeft) + "," + Qy(-Shearlast) + ")(" + Qx(RightPosition) + "," + Qy(-ShearTop) + ")%")
                shrf.WriteLine("\put(" + Qx(RightPosition) + "," + Qy(-ShearTop + 8.0F) + "){{\scriptsize $" + CStr(CSng(-Sf(1))) + "$}}%")
                shrf.WriteLine("\Thicklines")
                ShearLeft = RightPosition
                Shearlast = ShearTop
            Else
                ' For i > 1, ShearLeft already equals this x, so this segment is vertical. It
                ' joins the previous element's right-end shear to this element's left-end shear.
                gp.DrawLine(blackPen, ShearLeft, Shearlast, RightPosition, ShearTop)
                shrf.WriteLine("\path(" + Qx(ShearLeft) + "," + Qy(-Shearlast) + ")(" + Qx(RightPosition) + "," + Qy(-ShearTop) + ")%")
                ShearLeft = RightPosition
                Shearlast = ShearTop
            End If
            If i <> 1 Then
                ' At an interior node with a restrained DOF, a concentrated load, a hinge or a
                ' spring, a thin line is also dropped from the baseline to the shear value, and
                ' the value is labelled.
                If Iessbc(i1) <> 0 Or Iessbc(i1 + 1) <> 0 Or Fc(0, i) <> 0 Or Fc(1, i) <> 0 Or Hinged(i) <> 0 Or Spring(i) <> 0 Then
                    gp.DrawLine(Pens.Black, RightPosition, 100.0F, RightPosition, ShearTop)
                    shrf.WriteLine("\thinlines")
                    shrf.WriteLine("\path(" + Qx(RightPosition) + "," + Qy(-100.0F) + ")(" + Qx(RightPosition) + "," + Qy(-ShearTop) + ")%")
                    shrf.WriteLine("\put(" + Qx(RightPosition) + "," + Qy(-ShearTop + 8.0F) + "){{\scriptsize $" + CStr(CSng(-Sf(1))) + "$}}%")
                    shrf.WriteLine("\Thicklines")
                ElseIf Fd(i - 1) = 0.0 And Fd(i) <> 0.0 Or Fd(i - 1) <> 0.0 And Fd(i) = 0.0 Or Fd(i - 1) <> Fd(i) Then
                    gp.DrawLine(Pens.Black, RightPosition, 100.0F, RightPosition, ShearTop)
                    shrf.WriteLine("\thinlines")
                    shrf.WriteLine("\path(" + Qx(RightPosition) + "," + Qy(-100.0F) + ")(" + Qx(RightPosition) + "," + Qy(-ShearTop) + ")%")
                    shrf.WriteLine("\put(" + Qx(RightPosition) + "," + Qy(-ShearTop + 8.0F) + "){{\scriptsize $" + CStr(CSng(-Sf(1))) + "$}}%")
                    shrf.WriteLine("\Thicklines")
                End If
            End If
            RightPosition = 20.0F + i * 18.0F
            ' The right-end shear uses the opposite sign from the left end, so the linear shear
            ' across the element is drawn on one consistent scale.
            ShearTop = CSng(100.0 - m * Sf(3) / MaxShear)
            gp.DrawLine(blackPen, ShearLeft, Shearlast, RightPosition, ShearTop)
            shrf.WriteLine("\path(" + Qx(ShearLeft) + "," + Qy(-Shearlast) + ")(" + Qx(RightPosition) + "," + Qy(-ShearTop) + ")%")
            ShearLeft = RightPosition
            Shearlast = ShearTop

            RightPosition = 20.0F + (i - 1) * 18.0F
            ' As with shear, the moment polyline first jumps vertically at the node and then
            ' follows the element.
            MomentTop = CSng(100.0 - m * Sf(2) / MaxMoment)
            If i = 1 Then
                gh.DrawLine(Pens.Black, MomentLeft, Momentlast, RightPosition, MomentTop)
                momf.WriteLine("\thinlines")
                momf.WriteLine("\path(" + Qx(MomentLeft) + "," + Qy(-Momentlast) + ")(" + Qx(RightPosition) + "," + Qy(-MomentTop) + ")%")
                momf.WriteLine("\put(" + Qx(RightPosition) + "," + Qy(-MomentTop + 8.0F) + "){{\scriptsize $" + CStr(CSng(-Sf(2))) + "$}}%")
                momf.WriteLine("\Thicklines")
                MomentLeft = RightPosition
                Momentlast = MomentTop
            Else
                gh.DrawLine(blackPen, MomentLeft, Momentlast, RightPosition, MomentTop)
                momf.WriteLine("\path(" + Qx(MomentLeft) + "," + Qy(-Momentlast) + ")(" + Qx(RightPosition) + "," + Qy(-MomentTop) + ")%")
                MomentLeft = RightPosition
                Momentlast = MomentTop
            End If
            ' The moment drop-line test matches the shear test but leaves out Hinged. At a hinge
            ' the end moment was forced to zero, so there is no jump to mark.
            If i <> 1 Then
                ' Put a vertical line if moment was jumped
                If Iessbc(i1) <> 0 Or Iessbc(i1 + 1) <> 0 Or Fc(0, i) <> 0 Or Fc(1, i) <> 0 Or Spring(i) <> 0 Then
                    gh.DrawLine(Pens.Black, RightPosition, 100.0F, RightPosition, MomentTop)
                    momf.WriteLine("\thinlines")
                    momf.WriteLine("\path(" + Qx(RightPosition) + "," + Qy(-100.0F) + ")(" + Qx(RightPosition) + "," + Qy(-MomentTop) + ")%")
                    momf.WriteLine("\put(" + Qx(RightPosition) + "," + Qy(-MomentTop + 8.0F) + "){{\scriptsize $" + CStr(CSng(-Sf(2))) + "$}}%")
                    momf.WriteLine("\Thicklines")
                ElseIf Fd(i - 1) = 0.0 And Fd(i) <> 0.0 Or Fd(i - 1) <> 0.0 And Fd(i) = 0.0 Or Fd(i - 1) <> Fd(i) Then
                    gh.DrawLine(Pens.Black, RightPosition, 100.0F, RightPosition, MomentTop)
                    momf.WriteLine("\thinlines")
                    momf.WriteLine("\path(" + Qx(MomentLeft) + "," + Qy(-100.0F) + ")(" + Qx(RightPosition) + "," + Qy(-MomentTop) + ")%")
                    momf.WriteLine("\put(" + Qx(RightPosition) + "," + Qy(-MomentTop + 8.0F) + "){{\scriptsize $" + CStr(CSng(-Sf(2))) + "$}}%")
                    momf.WriteLine("\Thicklines")
                End If
            End If
            ' Assign the polynomial to plot within each element
            Qav = CSng((Sf(3) + Sf(1)) / 2.0)
            ' These coefficients build a quartic in Q0 ∈ [0,1]. Summing them at Q0 = 1 leaves only
            ' SF0(3), because the Fd terms cancel (1/24 - 1/12 + 1/24 = 0) and the other DOF terms
            ' net to zero. At Q0 = 0 the value is SF0(1). The curve therefore meets the nodal
            ' displacements at both ends.
            c4 = CSng(Fd(i) / Rbr(i) / 24.0)
            c3 = CSng(2.0 * SF0(1) - SF0(2) - 2.0 * SF0(3) - SF0(4) - Fd(i) / Rbr(i) / 12.0)
            c2 = CSng(-3.0 * SF0(1) + 2.0 * SF0(2) + 3.0 * SF0(3) + SF0(4) + Fd(i) / Rbr(i) / 24.0)
            c1 = CSng(-SF0(2))
            c0 = CSng(SF0(1))
            For j = 1 To 4
                ' Each element is sampled at Q0 = 0.25, 0.5, 0.75 and 1.0, which is every 4.5
                ' units of x. The point at Q0 = 0 comes from the pen position carried over.
                Q0 = CSng(j / 4.0)
                RightPosition = 20.0F + (i - 1) * 18.0F + Q0 * 18.0F
                ' The moment inside the element is a quadratic in Q0 built from the average end
                ' shear. At Q0 = 0 it gives 100 - m*Sf(2)/MaxMoment, the same value as the
                ' left-end point drawn above.
                MomentTop = CSng(100.0 + m * (Qav * Q0 * Q0 - Sf(1) * Q0 - Sf(2)) / MaxMoment)
                gh.DrawLine(blackPen, MomentLeft, Momentlast, RightPosition, MomentTop)
                momf.WriteLine("\path(" + Qx(MomentLeft) + "," + Qy(-Momentlast) + ")(" + Qx(RightPosition) + "," + Qy(-MomentTop) + ")%")
                MomentLeft = RightPosition
                Momentlast = MomentTop
                ' Displacement is plotted downward from baseline 50 for positive values. Each
                ' sample continues the single deflection polyline across all elements.
                DispTop = 50.0F + k * (c4 * Q0 * Q0 * Q0 * Q0 + c3 * Q0 * Q0 * Q0 + c2 * Q0 * Q0 + c1 * Q0 + c0) / MaxDisplacement
                gg.DrawLine(blackPen, DispLeft, DispLast, RightPosition, DispTop)
                drw.WriteLine("\path(" + Qx(DispLeft) + "," + Qx(-DispLast) + ")(" + Qx(RightPosition) + "," + Qx(-DispTop) + ")%")
                DispLeft = RightPosition
                DispLast = DispTop

            Next
        Next
        ' Last point
        RightPosition = 596.0F
        ' After the loop, Sf holds element 32's end forces. The moment and shear polylines are
        ' closed back to the baseline at x = 596, and the right-end values are labelled.
        gh.DrawLine(Pens.Black, MomentLeft, Momentlast, RightPosition, 100.0F)
        momf.WriteLine("\thinlines")
        momf.WriteLine("\path(" + Qx(MomentLeft) + "," + Qy(-Momentlast) + ")(" + Qx(RightPosition) + "," + Qy(-100.0F) + ")%")
        MomentTop = CSng(100.0 + m * Sf(4) / MaxMoment)
        momf.WriteLine("\put(" + Qx(RightPosition) + "," + Qy(-MomentTop + 8.0F) + "){{\scriptsize $" + CStr(CSng(Sf(4))) + "$}}%")
        gp.DrawLine(Pens.Black, ShearLeft, Shearlast, RightPosition, 100.0F)
        shrf.WriteLine("\thinlines")
        shrf.WriteLine("\path(" + Qx(ShearLeft) + "," + Qy(-Shearlast) + ")(" + Qx(RightPosition) + "," + Qy(-100.0F) + ")%")
        ShearTop = CSng(100.0 - m * Sf(3) / MaxShear)
        shrf.WriteLine("\put(" + Qx(RightPosition) + "," + Qy(-ShearTop + 8.0F) + "){{\scriptsize $" + CStr(CSng(Sf(3))) + "$}}%")

        ' Each picture is closed before its writer, so the three .tex files are complete only
        ' after this point.
        drw.WriteLine("\end{picture}")
        drw.Close()
        momf.WriteLine("\end{picture}")
        momf.Close()
        shrf.WriteLine("\end{picture}")
        shrf.Close()

    End Sub
#End Region

End Class
