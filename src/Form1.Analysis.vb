' Solves a beam of 32 elements and 33 nodes, with two unknowns per node and 66 in all.
' Button1_Click redraws the model, assembles the stiffness matrix Sg, the restraints and the load
' vector F, then runs Ludcmp and Lubksb. Results then reads F as nodal displacement and rotation
' and recovers end shears and moments for each element. It writes them to CntBeam.csv and turns
' the extremes into plot coordinates for DoGraphics. Button6_Click runs the same drawing step and
' then opens the animation form.
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pivot indices for Ludcmp and Lubksb, sized for the 66 unknowns; w is the matching workspace.
    ''' </summary>
    Private ind(66) As Integer
    Private w(66) As Double
    ''' <summary>
    ''' Signed extremes gathered in Results; its last step turns them into vertical pixel positions.
    ''' </summary>
    Private DispMin, DispMax, ShrMin, ShrMax, MomMin, MomMax As Single

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        'アニメーションプロットルーチン
        Label11.Visible = False
        Label12.Visible = False
        Label13.Visible = False
        Label14.Visible = False
        ' Closes an open stress window first so it doesn't show results from an earlier model.
        If stresswin Then Form6.Close()
        DesignElement()
        DeActivateAllButtons()
        Form5.Show()
    End Sub

    Friend Sub DesignElement()
        gf.Clear(Color.White)
        gf.DrawLine(Pens.Black, 20, 50, 596, 50)
        ' For node i, Iessbc(2i-1) flags the displacement restraint and Iessbc(2i) the rotation
        ' restraint; node 3 uses entries 5 and 6. Both set draws a fixed support, displacement
        ' only draws a simple support, and rotation only draws a rotation fix.
        For i As Integer = 1 To 33
            SetNode(0, i)

            If Fc(0, i) <> 0 Then ShearSet(1, i)
            If Fc(1, i) <> 0 Then MomentSet(1, i)
            If Spring(i) <> 0 Then SpringSet(1, i)
            If Hinged(i) <> 0 Then HingeSet(1, i)

            If Iessbc(2 * (i - 1) + 1) <> 0 Then
                If Iessbc(2 * (i - 1) + 2) <> 0 Then
                    FixedSup(1, i)
                Else
                    SimpleSup(1, i)
                End If
            Else
                If Iessbc(2 * (i - 1) + 2) <> 0 Then RotationFix(1, i)
            End If
        Next
        SetDistrib()
        SetRigidity()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim i%, x%, y%

        e.Graphics.Clear(Color.White)
        e.Graphics.DrawLine(Pens.Black, 20, 50, 596, 50)
        For i = 1 To 33
            ' Node 1 sits at x=16 and node 33 at 16+18*32=592, so each 8-pixel dot is centred on
            ' the beam line from 20 to 596 at y=50.
            x = 16 + 18 * (i - 1)
            y = 46
            e.Graphics.FillEllipse(Brushes.Blue, x, y, 8, 8)
        Next
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Solve a beam problem
        Label11.Visible = False
        Label12.Visible = False
        Label13.Visible = False
        Label14.Visible = False

        If stresswin Then Form6.Close()
        ' Cleared before solving and checked after it; when set, no results or plots are produced.
        yeSingular = False
        DesignElement()

        ' These three must run in this order before the solve, since each fills Sg or F on top of
        ' the previous step.
        SetGstiff()                         'Set Global stiffness matrix
        SetBC()                             'Set Imposed displacement/rotation
        SetForces()                         'Set Forces and Moments

        Ludcmp(Sg, w, ind, 66)
        Lubksb(Sg, F, ind, 66)

        If yeSingular Then Exit Sub
        Results()                           'Get global results and Outputs
        DoGraphics()
        Form6.Show()
    End Sub

    Private Sub Results()
        'Get Results and Write outputs to a csv file (Excel send result)
        Dim l, disps(4), crect, beta, betas As Double
        Dim i%, j%, k%, i1%
        Dim wok As Boolean
        Dim ff(4) As Double, sk(4, 4) As Double
        MaxDisplacement = 0.0 : MaxShear = 0.0 : MaxMoment = 0.0
        DispMax = 0 : DispMin = 0 : ShrMax = 0 : ShrMin = 0 : MomMax = 0 : MomMin = 0
        wok = True

        ' crect is about 5.54 and l is 1000; both only scale the Tau and Sigma values.
        crect = 64 * Sqrt(3) / 20 : l = 1000

        cbeamdate = Now
        Try
            wfilename = CurrentPath & "\CntBeam.csv"
            ' Overwrites the file. If it is locked, wok turns False and the analysis still runs
            ' without writing.
            tw = My.Computer.FileSystem.OpenTextFileWriter(wfilename, False, System.Text.Encoding.Default)
        Catch tmpex As Exception
            If Not Japanese Then
                MsgBox("The csv file 'CntBeam.csv' is NOW opened and locked by another software!" & vbCrLf &
               "The results will NOT be saved within this job." & vbCrLf &
               "Please stop the software opening the csv file if you need to save the results.", MsgBoxStyle.Exclamation, "File Access Error in CBeam.exe!")
            Else
                MsgBox("ファイル 'CntBeam.csv' が他のソフトウェアで使われています!" & vbCrLf &
               "解析結果はこのファイルには書き込まれません。" & vbCrLf &
               "結果を保存したい場合には，そのソフトウェアを終了させてください。", MsgBoxStyle.Exclamation, "ファイルのアクセスエラー")
            End If
            wok = False
        End Try

        If wok Then
            ' Weekday returns 1 for Sunday, so the minus one gives wday an index from 0 to 6.
            tw.WriteLine("CBeam, LaTeX output at, " & Strings.Right(" " & Hour(cbeamdate), 2) & ":" & Strings.Right("0" & Minute(cbeamdate), 2) & " of " &
                         Year(cbeamdate) & "/" & Month(cbeamdate) & "/" & Microsoft.VisualBasic.DateAndTime.Day(cbeamdate) &
                         " (" & wday(Weekday(cbeamdate) - 1) & "day)")
            tw.WriteLine("Element, Rigidity, qL^3/EI")                  'For Excel output
            For i = 1 To 32
                tw.WriteLine(i & ", " & CSng(Rbr(i)) & ", " & CSng(Fd(i)))      'For Excel output
            Next
            tw.WriteLine("Node, Disp, Rot, SL^2/EI, ML/EI, Hinged, Spring")     'For Excel output
            For i = 1 To 33
                tw.WriteLine(i & ", " & Iessbc(2 * (i - 1) + 1) & ", " & Iessbc(2 * (i - 1) + 2) & ", " & CSng(Fc(0, i)) & ", " &
                             CSng(Fc(1, i)) & ", " & Hinged(i) & ", " & CSng(Spring(i)))    'For Excel output
            Next
        End If
        If wok Then tw.WriteLine("Element, Node, w/L, w', SL^2/EI, ML/EI")      'For Excel output
        For i = 1 To 32
            'ff():nodal values of displacement in static condensation formulation
            i1 = 2 * (i - 1) + 1
            For j = 1 To 4
                ff(j) = F(i1 + j - 1)
                For k = 1 To 4
                    sk(j, k) = Rbr(i) * Sl(j, k)
                Next
            Next
            If Hinged(i) <> 0 Then
                ' At a hinge the left-end rotation is not the shared nodal value, so it is solved
                ' from row 2 of the element equations, with the load term Fd/12/Rbr, set to zero.
                ff(2) = -(Fd(i) / 12 / Rbr(i) + Sl(2, 1) * ff(1) + Sl(2, 3) * ff(3) + Sl(2, 4) * ff(4)) / Sl(2, 2)
            End If
            If MaxDisplacement < Abs(CSng(ff(1))) Then MaxDisplacement = Abs(CSng(ff(1)))
            If MaxDisplacement < Abs(CSng(ff(3))) Then MaxDisplacement = Abs(CSng(ff(3)))
            If DispMax < CSng(ff(1)) Then DispMax = CSng(ff(1))
            If DispMax < CSng(ff(3)) Then DispMax = CSng(ff(3))
            If DispMin > CSng(ff(1)) Then DispMin = CSng(ff(1))
            If DispMin > CSng(ff(3)) Then DispMin = CSng(ff(3))
            ' Fixed-end forces of a uniform load on the element. Adding sk*ff below turns disps
            ' into end shears (1,3) and end moments (2,4), not displacements.
            disps(1) = -Fd(i) / 2 : disps(2) = Fd(i) / 12 : disps(3) = -Fd(i) / 2 : disps(4) = -Fd(i) / 12
            For j = 1 To 4
                For k = 1 To 4
                    disps(j) += sk(j, k) * ff(k)
                Next
            Next
            If MaxShear < Abs(CSng(disps(1))) Then MaxShear = Abs(CSng(disps(1)))
            If MaxShear < Abs(CSng(disps(3))) Then MaxShear = Abs(CSng(disps(3)))
            ' The left-end values are negated so that both ends use one sign convention, as in the
            ' csv rows.
            If ShrMax < -CSng(disps(1)) Then ShrMax = -CSng(disps(1))
            If ShrMax < CSng(disps(3)) Then ShrMax = CSng(disps(3))
            If ShrMin > -CSng(disps(1)) Then ShrMin = -CSng(disps(1))
            If ShrMin > CSng(disps(3)) Then ShrMin = CSng(disps(3))
            If MaxMoment < Abs(CSng(disps(2))) Then MaxMoment = Abs(CSng(disps(2)))
            If MaxMoment < Abs(CSng(disps(4))) Then MaxMoment = Abs(CSng(disps(4)))
            If MomMax < -CSng(disps(2)) Then MomMax = -CSng(disps(2))
            If MomMax < CSng(disps(4)) Then MomMax = CSng(disps(4))
            If MomMin > -CSng(disps(2)) Then MomMin = -CSng(disps(2))
            If MomMin > CSng(disps(4)) Then MomMin = CSng(disps(4))
            If wok Then
                tw.WriteLine(i & ", " & i & ", " & CSng(ff(1)) & ", " & -CSng(ff(2)) & ", " & -CSng(disps(1)) & ", " & -CSng(disps(2)))
                tw.WriteLine(i & ", " & i + 1 & ", " & CSng(ff(3)) & ", " & -CSng(ff(4)) & ", " & CSng(disps(3)) & ", " & CSng(disps(4)))
            End If
            ' Index 0 holds a node's value from the element to its right, and index 1 from the
            ' element to its left, both divided by the rigidity.
            Ashr(0, i) = -disps(1) / Rbr(i) : Amom(0, i) = -disps(2) / Rbr(i)
            Ashr(1, i + 1) = disps(3) / Rbr(i) : Amom(1, i + 1) = disps(4) / Rbr(i)
            ' beta is the cube root of the rigidity; shear stress scales with beta squared and
            ' bending stress with beta.
            beta = (Rbr(i)) ^ (1 / 3) : betas = beta * beta
            Tau(0, i) = -Ashr(0, i) * Sqrt(3) * crect * crect * l * 0.5 * betas : Sigma(0, i) = Amom(0, i) * crect * l * beta
            Tau(1, i + 1) = -Ashr(1, i + 1) * Sqrt(3) * crect * crect * l * 0.5 * betas : Sigma(1, i + 1) = Amom(1, i + 1) * crect * l * beta
        Next
        ' Node 1 has no element on its left and node 33 none on its right, so each copies its only
        ' side.
        Ashr(1, 1) = Ashr(0, 1) : Amom(1, 1) = Amom(0, 1)
        Tau(1, 1) = Tau(0, 1) : Sigma(1, 1) = Sigma(0, 1)
        Ashr(0, 33) = Ashr(1, 33) : Amom(0, 33) = Amom(1, 33)
        Tau(0, 33) = Tau(1, 33) : Sigma(0, 33) = Sigma(1, 33)
        ' Avoids dividing by zero when the beam carries no load.
        If MaxDisplacement < 0.000000001 Then MaxDisplacement = 1
        If MaxShear < 0.000000001 Then MaxShear = 1
        If MaxMoment < 0.000000001 Then MaxMoment = 1
        ' Displacement maps to 400±300 pixels, so DispMax=MaxDisplacement gives 700. Shear maps to
        ' 600 minus up to 500 and moment to 600 plus up to 500.
        DispMax = 400 + 300 * DispMax / MaxDisplacement
        DispMin = 400 + 300 * DispMin / MaxDisplacement
        ShrMax = 600 - 500 * ShrMax / MaxShear
        ShrMin = 600 - 500 * ShrMin / MaxShear
        MomMax = 600 + 500 * MomMax / MaxMoment
        MomMin = 600 + 500 * MomMin / MaxMoment
        If wok Then tw.Close()
    End Sub

End Class
