Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Morse_Code_Demo
Imports Xunit

''' <summary>
''' xUnit builds a fresh instance for each test, so every test gets its own form and log file, and
''' Dispose cleans them up afterwards.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The form writes one line per tone to this file: the pitch, then the length in milliseconds.
    ''' At 40 wpm a dit is 1200 / 40 = 30 ms and a dah is 90 ms.
    ''' </summary>
    Private ReadOnly log As String = Path.GetTempFileName()
    Private ReadOnly form As Form1

    Public Sub New()
        ' Installs a WinForms context on the test thread, so work the form posts back runs when
        ' this thread pumps messages in WaitUntil or inside a modal loop.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' Set before the form is created so the form can find the log path.
        Environment.SetEnvironmentVariable("BEEP_LOG", log)
        form = New Form1()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        Environment.SetEnvironmentVariable("BEEP_LOG", Nothing)
        File.Delete(log)
    End Sub

    Private Function Control(name As String) As Control
        Return form.Controls(name)
    End Function

    Private Function Tones() As String()
        Return File.ReadAllLines(log)
    End Function

    ''' <summary>Presses Code and answers the question with the button captioned answer.</summary>
    Private Sub PressCode(text As String, wpm As Integer, pitch As Integer, answer As String)
        Control("TextBox1").Text = text
        CType(Control("NumericUpDown1"), NumericUpDown).Value = wpm
        CType(Control("TrackBar1"), TrackBar).Value = pitch
        ' Clicking Code opens a modal question, and PerformClick blocks until it closes. This
        ' timer is started first and ticks inside that modal loop to click the answer.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim choice As Button = Nothing
                For Each open As Form In Application.OpenForms
                    For Each button In open.Controls.OfType(Of Button)()
                        ' Skips the main form so a button on it with the same caption is never
                        ' chosen.
                        If open IsNot form AndAlso button.Text = answer Then choice = button
                    Next
                Next
                If choice IsNot Nothing Then
                    ' Stopping before the click keeps later ticks from clicking a button on a
                    ' closed dialog.
                    timer.Stop()
                    choice.PerformClick()
                End If
            End Sub
        timer.Start()
        CType(Control("Button1"), Button).PerformClick()
        timer.Dispose()
    End Sub

    Private Sub WaitUntil(done As Func(Of Boolean))
        Dim clock = Stopwatch.StartNew()
        Do Until done()
            ' Fails the test after 10 seconds instead of hanging.
            Assert.True(clock.ElapsedMilliseconds < 10000, "timed out")
            ' Lets queued messages, timers and posted continuations run while the test waits.
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    Private Sub AssertUnlocked()
        Assert.True(Control("Button1").Enabled)
        Assert.True(Control("NumericUpDown1").Enabled)
        Assert.True(Control("TrackBar1").Enabled)
        Assert.False(Control("Button2").Visible)
    End Sub

    <Fact>
    Public Sub ScrollingThePitchPlaysAPreview()
        Dim bar = CType(Control("TrackBar1"), TrackBar)
        bar.Value = 1000
        ' OnScroll is protected. Invoking it raises Scroll as a user drag would, which setting
        ' Value alone does not. The preview is 1000 Hz for 250 ms.
        GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {EventArgs.Empty})
        Assert.Equal({"1000 250"}, Tones())
    End Sub

    <Fact>
    Public Sub CodeSendsTheTextAsTonesAndEchoesIt()
        PressCode("SOS", 40, 800, "Yes")
        Assert.False(Control("Button1").Enabled)
        Assert.False(Control("NumericUpDown1").Enabled)
        Assert.False(Control("TrackBar1").Enabled)
        Assert.True(Control("Button2").Visible)
        WaitUntil(Function() Control("Button1").Enabled)
        ' S is three 30 ms dits and O is three 90 ms dahs. Gaps leave no lines in the log.
        Assert.Equal({"800 30", "800 30", "800 30", "800 90", "800 90", "800 90", "800 30", "800 30", "800 30"}, Tones())
        Assert.Equal("SOS", Control("TextBox2").Text)
        AssertUnlocked()
    End Sub

    <Fact>
    Public Sub NoOrEmptyTextSendsNothing()
        ' Answering No must leave the form unlocked without sending anything.
        PressCode("SOS", 40, 800, "No")
        Assert.True(Control("Button1").Enabled)
        PressCode("", 40, 800, "Yes")
        WaitUntil(Function() Control("Button1").Enabled)
        Assert.Empty(Tones())
        Assert.Equal("", Control("TextBox2").Text)
        AssertUnlocked()
    End Sub

    <Fact>
    Public Sub WordsAreSevenDitsApart()
        PressCode("E E", 10, 800, "Yes")
        Dim clock = Stopwatch.StartNew()
        WaitUntil(Function() Control("Button1").Enabled)
        ' E, three dits, four more for the seven between words, E, three dits: 12 dits of 120 ms.
        Assert.InRange(clock.ElapsedMilliseconds, 1400, 1700)
    End Sub

    <Fact>
    Public Sub CancelStopsTheSendAndANewSendRunsToTheEnd()
        PressCode("SOS SOS SOS", 40, 800, "Yes")
        ' Waits for the echo to start so the cancel lands in the middle of the send.
        WaitUntil(Function() Control("TextBox2").Text <> "")
        CType(Control("Button2"), Button).PerformClick()
        WaitUntil(Function() Control("Button1").Enabled)
        ' The full text is 11 characters, so a shorter echo shows the send stopped early.
        Assert.True(Control("TextBox2").Text.Length < 11)
        AssertUnlocked()
        ' Clears the echo so the next assertion sees only the second send.
        Control("TextBox2").Text = ""
        PressCode("EE", 40, 800, "Yes")
        WaitUntil(Function() Control("Button1").Enabled)
        Assert.Equal("EE", Control("TextBox2").Text)
    End Sub

End Class
