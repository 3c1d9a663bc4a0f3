' Plays the text typed in TextBox1 as Morse code tones through the kernel32 Beep function, with a
' background worker so the form stays responsive. Button1_Click works out the dot and dash lengths
' from NumericUpDown1, takes the pitch from TrackBar1, locks those controls, copies the text into
' batch and starts BackgroundWorker1. DoWork walks batch one character at a time. For each
' character it reports the position, and ProgressChanged uses that position to move ProgressBar1
' and echo the character into TextBox2. RunWorkerCompleted unlocks the form. Button2_Click sets
' cancelFlag, which the worker thread polls between characters.
Imports System.Runtime.InteropServices

Public Class Form1

#Region " Variables "

    Dim dur(10) As Integer
    ''' <summary>
    ''' Length of one dot in milliseconds. It is also the unit for every silence: one dit inside a
    ''' character, three after it, and four more for a space.
    ''' </summary>
    Dim dit As Integer
    Dim i As Integer
    ''' <summary>
    ''' Length of one dash in milliseconds, always three times dit once Button1_Click has run.
    ''' </summary>
    Dim dah As Integer
    ''' <summary>
    ''' Stop request shared across threads: 0 while sending, set to 1 by Button2_Click on the UI
    ''' thread and read by DoWork on the worker thread.
    ''' </summary>
    Dim cancelFlag As Integer
    ''' <summary>
    ''' Tone frequency in hertz passed to every Beep call in DoWork, fixed for the whole run.
    ''' </summary>
    Dim freq As Integer
    ''' <summary>
    ''' The single character DoWork is currently sending, taken from batch with Mid.
    ''' </summary>
    Dim key As String
    ''' <summary>
    ''' Copy of TextBox1.Text taken on the UI thread, so the worker and ProgressChanged never read
    ''' the text box while sending.
    ''' </summary>
    Dim batch As String
    ''' <summary>
    ''' Gains every character DoWork reads, including spaces and characters that have no tone
    ''' pattern.
    ''' </summary>
    Dim qso As String
    Dim time As Integer
    ''' <summary>
    ''' Set by DoWork to the length of batch and read by ProgressChanged as the progress bar
    ''' maximum.
    ''' </summary>
    Dim batchLength As Integer
    ''' <summary>
    ''' Loop index of DoWork, kept as a field so the cancel branch can move it to the end of the
    ''' text.
    ''' </summary>
    Dim A As Integer
    ''' <summary>
    ''' Gains each character as ProgressChanged echoes it, in step with TextBox2.
    ''' </summary>
    Dim sentcode As String
    Dim beacon As String
#End Region

#Region " Functions "
    ''' <summary>
    ''' Beep blocks the calling thread until the tone finishes, so the tone length counts toward the
    ''' timing just as the Sleep calls that follow it do.
    ''' </summary>
    Declare Function Beep Lib "kernel32" (ByVal dwFreq As Int32, _
            ByVal dwDuration As Int32) As Int32


#End Region

    ''' <summary>
    ''' Copies the current pitch into freq; Button1_Click also reads TrackBar1 before each send, so
    ''' freq always matches the slider at start.
    ''' </summary>
    Sub Main()
        freq = TrackBar1.Value

    End Sub

    ''' <summary>
    ''' Runs on the UI thread and blocks it for the 250 ms preview tone, so the user hears each new
    ''' pitch while dragging.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        'pitch change same as wps current action
        Beep(TrackBar1.Value, 250)

    End Sub

    ''' <summary>
    ''' Confirms the settings, then prepares the shared fields and hands the sending to the
    ''' background worker.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim result As MsgBoxResult
        result = MsgBox("Is the pitch and words per min OK", MsgBoxStyle.YesNo) 'read result of message window.
        ' The No branch is empty, so answering No changes nothing and nothing is sent.
        If result = MsgBoxResult.No Then

        Else
            ' cancelFlag must be cleared here because a cancel in an earlier run leaves it at 1,
            ' which would stop the new run after its first character.
            cancelFlag = 0
            ' Worked timing for the lines below: at 20 on NumericUpDown1, dit = 60000 / 1000 = 60
            ' ms and dah = 180 ms. At 13, the quotient 92.3 is converted to the Integer 92.
            freq = TrackBar1.Value
            'dit length 1200/speed slider etc.
            dit = Decimal.Divide(60000, (NumericUpDown1.Value * 50))
            'dah length 3* dot length
            dah = dit * 3
            key = ""
            ' Speed and pitch are locked until RunWorkerCompleted, so the controls keep showing
            ' the values the worker is using.
            Button2.Visible = True
            ' Disabling Button1 prevents a second RunWorkerAsync while the worker is busy, which
            ' would throw InvalidOperationException.
            Button1.Enabled = False
            NumericUpDown1.Enabled = False
            TrackBar1.Enabled = False
            batch = TextBox1.Text
            ProgressBar1.Visible = True
            ' DoWork now runs on a thread-pool thread, and this handler returns at once.
            BackgroundWorker1.RunWorkerAsync()


        End If

    End Sub

    ''' <summary>
    ''' Each tone element is a Beep of dit or dah followed by a one-dit gap, except the last, which
    ''' is followed by three dits. At 60 ms, "A" takes 60 + 60 + 180 + 180 = 480 ms.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Empty text gives 0, so the loop body never runs and the worker completes at once.
        batchLength = Len(batch)
        For A = 1 To batchLength
            ' The 1-based position is passed where a percentage would normally go, because
            ' ProgressChanged uses it as an index into batch and sets the bar maximum to
            ' batchLength.
            BackgroundWorker1.ReportProgress(A)
            ' Mid is 1-based, which is why the loop runs from 1 to batchLength.
            key = Mid(batch, A, 1)

            qso = qso & key
            ' The gap between words is seven dits, and the previous character already left three
            ' dits of silence, so a space adds four. A space is not in the table below and makes
            ' no beep.
            If key = " " Then Threading.Thread.Sleep(dit * 4)
            ' cancelFlag is set to 1 by the Cancel button on the UI thread. Forcing A to batchLength
            ' ends the loop, but the character just read still plays before the loop stops.
            If cancelFlag = 1 Then
                A = batchLength
                Me.BackgroundWorker1.CancelAsync()
            End If
            ' Only the uppercase letters, digits and the listed punctuation have branches. Under a
            ' binary string comparison, a lowercase letter or any other character matches nothing:
            ' it plays no tone, adds no gap and only appears in qso and TextBox2.
            If key = "A" Then
                'Morse Code Alphabet

                Beep(freq, dit)
                ' This one-dit silence separates the elements within a character.
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                ' The closing three-dit silence gives the gap before the next character.
                Threading.Thread.Sleep(dit * 3)
            ElseIf key = "B" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "C" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "D" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "E" Then
                ' "E" is the shortest pattern: at 60 ms it takes 60 ms of tone and 180 ms of
                ' silence, 240 ms in all.
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "F" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "G" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "H" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "I" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "J" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "K" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "L" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "M" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "N" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "O" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "P" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "Q" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "R" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "S" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "T" Then
                ' "T" is one dash, so at 60 ms it takes 180 + 180 = 360 ms.
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "U" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "V" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "W" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "X" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "Y" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "Z" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

                'morse code for numbers 0-9
            ElseIf key = "0" Then
                ' Each digit has five elements. At 60 ms, "0" takes 900 ms of dashes, four 60 ms
                ' gaps and the closing 180 ms, 1320 ms in all.
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "1" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "2" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "3" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "4" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "5" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "6" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "7" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "8" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "9" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

                'morse code for punctuation
            ElseIf key = "." Then
                ' The punctuation patterns run to six elements. At 60 ms, "." takes 180 + 540 ms
                ' of tone, five 60 ms gaps and the closing 180 ms, 1200 ms in all.
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "," Then
                ' The comma has four dashes and two dots. At 60 ms that is 720 + 120 ms of tone,
                ' 300 ms of gaps and 180 ms closing, 1320 ms.
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)


            ElseIf key = "?" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "/" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "=" Then
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "+" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "*" Then
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit * 3)

            ElseIf key = "@" Then
                ' "@" is the last branch; any character after it in the text still gets its
                ' position reported even though it plays nothing.
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                Threading.Thread.Sleep(dit)
                Beep(freq, dah)
                Threading.Thread.Sleep(dit)
                Beep(freq, dit)
                ' The closing three-dit silence keeps the "@" pattern in step with every other
                ' branch, so the space rule above still adds up to seven dits.
                Threading.Thread.Sleep(dit * 3)
            End If

        Next




    End Sub
    ''' <summary>
    ''' Runs on the UI thread after DoWork returns, whether the loop reached the end or was cut
    ''' short by cancelFlag, and reverses the locking done in Button1_Click.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Button1.Enabled = True
        Button2.Visible = False
        NumericUpDown1.Enabled = True
        TrackBar1.Enabled = True
        ProgressBar1.Visible = False
        ' Resetting Value to 0 makes the next run start from an empty bar. TextBox2 is not
        ' cleared, so the echo from each run follows the last.
        ProgressBar1.Value = 0

    End Sub

    ''' <summary>
    ''' Runs on the UI thread for each ReportProgress call, so controls can be updated here.
    ''' e.ProgressPercentage holds the 1-based character position, not a percentage.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim position As Integer = e.ProgressPercentage
        Dim sentKey As String
        ' Maximum is set before Value because a Value above Maximum throws
        ' ArgumentOutOfRangeException. With text longer than 100 characters, the default maximum
        ' of 100 would otherwise be exceeded.
        ProgressBar1.Maximum = batchLength
        ProgressBar1.Value = position
        ' The same position indexes batch, so for "SOS" the echo grows S, SO, SOS as each
        ' character starts playing, before its tones finish.
        sentKey = Mid(batch, position, 1)
        sentcode = sentcode + sentKey
        TextBox2.Text = TextBox2.Text + Mid(batch, position, 1)
    End Sub

    ''' <summary>
    ''' Besides CancelAsync, cancelFlag is what the send loop reads to stop.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.BackgroundWorker1.CancelAsync()
        ' Only the cancel button and the bar are hidden at once. Button1, the speed box and the
        ' slider stay locked until RunWorkerCompleted fires after the current character ends.
        Button2.Visible = False
        ProgressBar1.Enabled = False
        ProgressBar1.Visible = False
        ' This only takes effect when the loop next checks cancelFlag, after the current character
        ' finishes playing.
        cancelFlag = 1
    End Sub

End Class
