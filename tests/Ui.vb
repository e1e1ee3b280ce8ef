Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program as its users start it, through My.Application, on a thread of its own, in a
''' fresh folder, and lets the tests act on it there. Message boxes and file dialogs are answered
''' with their default button; their captions are kept in Captions.
''' </summary>
Friend Class Ui
    Friend Shared ReadOnly Captions As New List(Of String)
    Friend Shared ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "cbeam-" & Guid.NewGuid().ToString("N"))).FullName
    Private Shared program As Form

    Friend Shared ReadOnly Property Forms As Global.CBeam.My.MyProject.MyForms
        Get
            Return Global.CBeam.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Runs body on the program's thread; the first call starts the program.</summary>
    Friend Shared Sub Run(ByVal body As Action)
        SyncLock Captions
            If program Is Nothing Then Start()
        End SyncLock
        program.Invoke(body)
    End Sub

    ''' <summary>Run, with the decimal comma of a German system in the program's culture.</summary>
    Friend Shared Sub RunWithDecimalComma(ByVal body As Action)
        Run(Sub()
                Dim culture As Globalization.CultureInfo = Thread.CurrentThread.CurrentCulture
                Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                Try
                    body()
                Finally
                    Thread.CurrentThread.CurrentCulture = culture
                End Try
            End Sub)
    End Sub

    Private Shared Sub Start()
        Environment.CurrentDirectory = Folder
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                program = Forms.Form1
                                AddHandler program.Shown, Sub() ready.Set()
                                AnswerDialogs()
                                Global.CBeam.My.MyProject.Application.Run(New String() {})
                            End Sub)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
    End Sub

    ' A message box or file dialog is answered as with the Enter key: its default button.
    Private Shared Sub AnswerDialogs()
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
                                       If f.Modal Then Captions.Add(f.Text) : CType(f.AcceptButton, Button).PerformClick()
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Raises a control's Click, DoubleClick or MouseClick as a user's click does.</summary>
    Friend Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' Started as an executable: the program in the current folder; clicks the controls named on
    ''' the command line, prints the title and whether tooltips are active, and closes the window.
    ''' </summary>
    Public Shared Sub Main(ByVal args As String())
        Dim f As CBeam.Form1 = Forms.Form1
        AddHandler f.Shown, Sub()
                                AnswerDialogs()
                                For Each name As String In args
                                    Raise(f.Controls(name), "Click", EventArgs.Empty)
                                Next
                                Console.WriteLine(f.Text & "|" & f.ToolTip1.Active)
                                f.Close()
                            End Sub
        Global.CBeam.My.MyProject.Application.Run(args)
    End Sub
End Class
