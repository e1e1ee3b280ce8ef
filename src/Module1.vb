Imports System.Math

''' <summary>
''' The model, the results and the drawing surfaces shared by all windows. Arrays are 1-based:
''' node n owns the DOFs 2n - 1 (deflection w/L, downward positive) and 2n (rotation, -dw/dx,
''' counterclockwise positive); element e runs from node e to node e + 1. L = 1 and EI = 1.
''' </summary>
Module Module1

    ' Support flags: Iessbc(2n - 1) fixes the deflection of node n, Iessbc(2n) its rotation.
    Public Iessbc(66) As Integer
    Public Hinged(33) As Integer
    Public Spring(33) As Double
    ' Nodal loads: Fc(0, n) shear force (SL^2/EI), Fc(1, n) moment (ML/EI).
    Public Fc(1, 33) As Double
    ' Element data: distributed load (qL^3/EI) and rigidity ratio to the common EI.
    Public Fd(32) As Double
    Public Rbr(32) As Double

    ' Element stiffness, global stiffness and the load vector, which holds the solution after Lubksb.
    Public Sl(4, 4) As Double
    Public Sg(66, 66) As Double
    Public F(66) As Double
    ' Results on both sides of every node: index 0 is the right side (element n), 1 the left.
    Public Ashr(1, 33), Amom(1, 33), Tau(1, 33), Sigma(1, 33) As Double

    Public FMax, MMax, DMax, RbrMax As Double
    Public MaxDisplacement, MaxShear, MaxMoment As Single

    Public CurrentNode, CopiedNode As Integer
    Public ProgramPath, CurrentPath As String
    Public Japanese, ShowToolTip, stresswin, yeSingular As Boolean

    Public cbeamdate As Date
    Public wday() As String = {"Sun", "Mon", "Tues", "Wednes", "Thurs", "Fri", "Satur"}
    Public tw As System.IO.TextWriter
    Public wfilename As String

    Public aFont As New Font("Arial", 9)
    Public jFont As New Font("MS UI Gothic", 9)
    Public blackPen As New Pen(Color.Black, 2)

    ' The program draws straight on the pictures of the main window: setup, deflection, moment, shear.
    ' They are made when Module1 is first used, in Form1_Load, so Form1 is the main window then.
    Public gf As Graphics = Form1.PictureBox1.CreateGraphics()
    Public gg As Graphics = Form1.PictureBox2.CreateGraphics()
    Public gh As Graphics = Form1.PictureBox3.CreateGraphics()
    Public gp As Graphics = Form1.PictureBox4.CreateGraphics()

    ''' <summary>A coordinate of a LaTeX picture as text, with a decimal point whatever the culture.</summary>
    Public Function Qx(ByVal v As Single) As String
        Return v.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A coordinate of the moment and shear pictures, declared at half height, as text.</summary>
    Public Function Qy(ByVal v As Single) As String
        Return Qx(v / 2)
    End Function

#Region "Solver"
    ''' <summary>The stiffness of a unit element with EI = 1, DOFs w1, theta1, w2, theta2.</summary>
    Public Sub Lstiff()
        Dim s(,) As Double = {{12, -6, -12, -6}, {-6, 4, 6, 2}, {-12, 6, 12, 6}, {-6, 2, 6, 4}}
        For j As Integer = 1 To 4
            For k As Integer = 1 To 4
                Sl(j, k) = s(j - 1, k - 1)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Assembles Rbr(e) * Sl of every element and the springs. A hinge at node e frees the
    ''' left-end rotation of element e, which is condensed out of the element first.
    ''' </summary>
    Public Sub SetGstiff()
        Dim s As Double
        Array.Clear(Sg, 0, Sg.Length)
        For e As Integer = 1 To 32
            For j As Integer = 1 To 4
                For k As Integer = 1 To 4
                    s = Sl(j, k)
                    If Hinged(e) <> 0 Then s -= Sl(j, 2) * Sl(2, k) / Sl(2, 2)
                    Sg(2 * (e - 1) + j, 2 * (e - 1) + k) += Rbr(e) * s
                Next
            Next
        Next
        For n As Integer = 1 To 33
            Sg(2 * n - 1, 2 * n - 1) += Spring(n)
        Next
    End Sub

    ''' <summary>A fixed DOF keeps only a unit diagonal; SetForces gives it a zero load.</summary>
    Public Sub SetBC()
        For i As Integer = 1 To 66
            If Iessbc(i) <> 0 Then
                For j As Integer = 1 To 66
                    Sg(i, j) = 0
                    Sg(j, i) = 0
                Next
                Sg(i, i) = 1
            End If
        Next
    End Sub

    ''' <summary>The nodal loads and the equivalent nodal loads of the distributed loads.</summary>
    Public Sub SetForces()
        Dim fe(4) As Double
        For n As Integer = 1 To 33
            F(2 * n - 1) = Fc(0, n)
            F(2 * n) = Fc(1, n)
        Next
        For e As Integer = 1 To 32
            fe(1) = Fd(e) / 2 : fe(2) = -Fd(e) / 12 : fe(3) = Fd(e) / 2 : fe(4) = Fd(e) / 12
            For j As Integer = 1 To 4
                ' At a hinge the condensed element carries the left-end moment to its other DOFs.
                If Hinged(e) <> 0 Then F(2 * (e - 1) + j) -= Sl(j, 2) * fe(2) / Sl(2, 2)
                F(2 * (e - 1) + j) += fe(j)
            Next
        Next
        For i As Integer = 1 To 66
            If Iessbc(i) <> 0 Then F(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' LU decomposition in place with scaled partial pivoting; ind gets the row swaps and w the
    ''' row scales. A pivot that vanishes against its row sets yeSingular and tells the user.
    ''' </summary>
    Public Sub Ludcmp(ByVal a(,) As Double, ByVal w() As Double, ByVal ind() As Integer, ByVal n As Integer)
        Dim big, sum, dum As Double
        Dim imax As Integer
        For i As Integer = 1 To n
            big = 0
            For j As Integer = 1 To n
                If Abs(a(i, j)) > big Then big = Abs(a(i, j))
            Next
            If big = 0 Then Singular() : Return
            w(i) = 1 / big
        Next
        For j As Integer = 1 To n
            For i As Integer = 1 To j - 1
                sum = a(i, j)
                For k As Integer = 1 To i - 1
                    sum -= a(i, k) * a(k, j)
                Next
                a(i, j) = sum
            Next
            big = 0
            For i As Integer = j To n
                sum = a(i, j)
                For k As Integer = 1 To j - 1
                    sum -= a(i, k) * a(k, j)
                Next
                a(i, j) = sum
                If w(i) * Abs(sum) >= big Then big = w(i) * Abs(sum) : imax = i
            Next
            If big < 0.000000000001 Then Singular() : Return
            If imax <> j Then
                For k As Integer = 1 To n
                    dum = a(imax, k) : a(imax, k) = a(j, k) : a(j, k) = dum
                Next
                w(imax) = w(j)
            End If
            ind(j) = imax
            For i As Integer = j + 1 To n
                a(i, j) /= a(j, j)
            Next
        Next
    End Sub

    Private Sub Singular()
        yeSingular = True
        If Not Japanese Then
            MsgBox("The beam cannot be analysed: it is not supported enough or it is a mechanism." & vbCrLf &
                   "Please check the supports and the hinges.", MsgBoxStyle.Exclamation, "Singular model")
        Else
            MsgBox("解析できません。支持が足りないか，機構になっています。" & vbCrLf &
                   "支持条件とヒンジを確かめてください。", MsgBoxStyle.Exclamation, "特異なモデル")
        End If
    End Sub

    ''' <summary>Solves with the decomposition of Ludcmp; b holds the loads and gets the solution.</summary>
    Public Sub Lubksb(ByVal a(,) As Double, ByVal b() As Double, ByVal ind() As Integer, ByVal n As Integer)
        Dim sum As Double
        For i As Integer = 1 To n
            sum = b(ind(i)) : b(ind(i)) = b(i)
            For j As Integer = 1 To i - 1
                sum -= a(i, j) * b(j)
            Next
            b(i) = sum
        Next
        For i As Integer = n To 1 Step -1
            sum = b(i)
            For j As Integer = i + 1 To n
                sum -= a(i, j) * b(j)
            Next
            b(i) = sum / a(i, i)
        Next
    End Sub
#End Region

#Region "Setup picture"
    ' PictureBox1 (gf) shows the beam at y = 50, node n at x = 20 + 18(n - 1). Its quarters are, top
    ' down: distributed loads, nodal loads, supports and rigidity. For the node routines a flag of 1
    ' draws the symbol and 0 erases it.

    ''' <summary>1 marks node n as the current one in red, 0 draws it as a plain blue node.</summary>
    Public Sub SetNode(ByVal flag As Integer, ByVal n As Integer)
        gf.FillEllipse(If(flag = 1, Brushes.Red, Brushes.Blue), 16 + 18 * (n - 1), 46, 8, 8)
    End Sub

    ''' <summary>The shear force as an arrow onto the beam, downward positive.</summary>
    Public Sub ShearSet(ByVal flag As Integer, ByVal n As Integer)
        Dim x As Single = 20 + 18 * (n - 1)
        If flag = 0 Then
            ' Both nodal loads share a cell, so the other one is drawn again.
            gf.FillRectangle(Brushes.White, x - 8, 25, 17, 20)
            If Fc(1, n) <> 0 Then MomentSet(1, n)
            Return
        End If
        Dim tip As Single = If(Fc(0, n) > 0, 44, 27)
        Dim sign As Integer = If(Fc(0, n) > 0, 1, -1)
        gf.DrawLine(Pens.Black, x, 27, x, 44)
        gf.DrawLine(Pens.Black, x, tip, x - 3, tip - sign * 5)
        gf.DrawLine(Pens.Black, x, tip, x + 3, tip - sign * 5)
    End Sub

    ''' <summary>The moment as an arc around the node with its head counterclockwise when positive.</summary>
    Public Sub MomentSet(ByVal flag As Integer, ByVal n As Integer)
        Dim x As Single = 20 + 18 * (n - 1)
        If flag = 0 Then
            gf.FillRectangle(Brushes.White, x - 8, 25, 17, 20)
            If Fc(0, n) <> 0 Then ShearSet(1, n)
            Return
        End If
        ' The arc runs from the left through the top and the right to the bottom.
        gf.DrawArc(Pens.Black, x - 7, 28, 14, 14, 180, 270)
        If Fc(1, n) > 0 Then
            gf.FillPolygon(Brushes.Black, {New PointF(x - 7, 39), New PointF(x - 10, 34), New PointF(x - 4, 34)})
        Else
            gf.FillPolygon(Brushes.Black, {New PointF(x - 4, 42), New PointF(x + 1, 39), New PointF(x + 1, 45)})
        End If
    End Sub

    ' Supports and springs share the node's cell in the third quarter; erasing clears it.
    Private Sub ClearSupport(ByVal n As Integer)
        gf.FillRectangle(Brushes.White, 12 + 18 * (n - 1), 55, 17, 20)
    End Sub

    Public Sub SpringSet(ByVal flag As Integer, ByVal n As Integer)
        Dim x As Single = 20 + 18 * (n - 1)
        If flag = 0 Then ClearSupport(n) : Return
        gf.DrawLines(Pens.Black, {New PointF(x, 55), New PointF(x, 57), New PointF(x + 5, 59), New PointF(x - 5, 62),
                                  New PointF(x + 5, 65), New PointF(x - 5, 68), New PointF(x, 70), New PointF(x, 72)})
        gf.DrawLine(Pens.Black, x - 6, 72, x + 6, 72)
    End Sub

    ''' <summary>A hinge is a ring around the node on the beam.</summary>
    Public Sub HingeSet(ByVal flag As Integer, ByVal n As Integer)
        Dim x As Single = 20 + 18 * (n - 1)
        gf.DrawEllipse(If(flag = 1, Pens.Black, Pens.White), x - 6, 44, 12, 12)
        If flag = 0 Then
            gf.DrawLine(Pens.Black, x - 7, 50, x - 4, 50)
            gf.DrawLine(Pens.Black, x + 4, 50, x + 7, 50)
        End If
    End Sub

    Public Sub FixedSup(ByVal flag As Integer, ByVal n As Integer)
        Dim x As Single = 20 + 18 * (n - 1)
        If flag = 0 Then ClearSupport(n) : Return
        gf.DrawLine(Pens.Black, x - 7, 56, x + 7, 56)
        For j As Integer = -6 To 6 Step 3
            gf.DrawLine(Pens.Black, x + j, 56, x + j - 3, 62)
        Next
    End Sub

    Public Sub SimpleSup(ByVal flag As Integer, ByVal n As Integer)
        Dim x As Single = 20 + 18 * (n - 1)
        If flag = 0 Then ClearSupport(n) : Return
        gf.DrawPolygon(Pens.Black, {New PointF(x, 55), New PointF(x - 5, 63), New PointF(x + 5, 63)})
        gf.DrawLine(Pens.Black, x - 7, 66, x + 7, 66)
    End Sub

    Public Sub RotationFix(ByVal flag As Integer, ByVal n As Integer)
        Dim x As Single = 20 + 18 * (n - 1)
        If flag = 0 Then ClearSupport(n) : Return
        gf.DrawLine(Pens.Black, x - 2, 55, x - 2, 67)
        gf.DrawLine(Pens.Black, x + 2, 55, x + 2, 67)
    End Sub

    ''' <summary>The largest magnitudes of the current model, by which the pictures are scaled.</summary>
    Private Sub SetMaxima()
        FMax = 0 : MMax = 0 : DMax = 0 : RbrMax = 0
        For n As Integer = 1 To 33
            FMax = Max(FMax, Abs(Fc(0, n)))
            MMax = Max(MMax, Abs(Fc(1, n)))
        Next
        For e As Integer = 1 To 32
            DMax = Max(DMax, Abs(Fd(e)))
            RbrMax = Max(RbrMax, Rbr(e))
        Next
    End Sub

    ''' <summary>All distributed loads in the top quarter, arrows onto the beam downward positive.</summary>
    Public Sub SetDistrib()
        SetMaxima()
        gf.FillRectangle(Brushes.White, 0, 0, 616, 25)
        For e As Integer = 1 To 32
            If Fd(e) <> 0 Then
                ' The largest load gets arrows 20 long; a line joins their tails.
                Dim x0 As Single = 20 + 18 * (e - 1)
                Dim h As Single = 4 + 16 * Abs(Fd(e)) / DMax
                Dim sign As Integer = If(Fd(e) > 0, 1, -1)
                Dim tip As Single = If(Fd(e) > 0, 24, 24 - h)
                Dim tail As Single = If(Fd(e) > 0, 24 - h, 24)
                gf.DrawLine(Pens.Black, x0, tail, x0 + 18, tail)
                For Each xa As Single In {x0 + 3, x0 + 9, x0 + 15}
                    gf.DrawLine(Pens.Black, xa, tail, xa, tip)
                    gf.DrawLine(Pens.Black, xa, tip, xa - 2, tip - sign * 3)
                    gf.DrawLine(Pens.Black, xa, tip, xa + 2, tip - sign * 3)
                Next
            End If
        Next
    End Sub

    ''' <summary>The rigidity ratios in the bottom quarter as bands whose height follows Rbr / RbrMax.</summary>
    Public Sub SetRigidity()
        SetMaxima()
        gf.FillRectangle(Brushes.White, 0, 75, 616, 25)
        For e As Integer = 1 To 32
            Dim hh As Single = 1 + 10 * Rbr(e) / RbrMax
            gf.FillRectangle(Brushes.Gray, 20 + 18 * (e - 1), 88 - hh, 17, 2 * hh)
        Next
    End Sub
#End Region

End Module
