' The four jobs of the "Rec." light, run through frmMain as the program opens it.
Public Class FrmMainTests

    Private Shared Function OpenLight() As frmMain
        Dim f As New frmMain
        ' Timer2 ends the whole process unless the control file says ON; QuitsWhenTheRecordingStops tries it.
        f.Timer2.Enabled = False
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Keeps processing pending window messages so the form's timers and events can run on this
    ''' test thread, and stops after about 3000 ms without failing; the assertion that follows then
    ''' reports whether the awaited change happened.
    ''' </summary>
    Private Shared Sub PumpUntil(done As Func(Of Boolean))
        Dim watch = Stopwatch.StartNew()
        Do Until done() OrElse watch.ElapsedMilliseconds > 3000
            Application.DoEvents()
        Loop
    End Sub

    <Fact>
    Public Sub OpensTopmostInsideTheDesktopOrCentred()
        Dim desktop = SystemInformation.VirtualScreen
        SaveSetting(APP_REG_NAME, "Startup", "Width", "132")
        ' The saved Left lies 500 pixels past the right edge and Top 500 above the desktop, so
        ' opening must pull the 132-wide window back inside: with a desktop Right of 1920, Left
        ' becomes 1788.
        SaveSetting(APP_REG_NAME, "Startup", "Left", CStr(desktop.Right + 500))
        SaveSetting(APP_REG_NAME, "Startup", "Top", CStr(desktop.Top - 500))
        Dim f = OpenLight()
        Assert.Equal(desktop.Right - 132, f.Left)
        Assert.Equal(desktop.Top, f.Top)
        Assert.True(f.TopMost)
        Assert.False(f.ShowInTaskbar)
        Assert.Equal("Rec.", f.Text)
        f.Close()

        ' A Left that is no number and a missing Top both fall back to the centre of the primary screen.
        SaveSetting(APP_REG_NAME, "Startup", "Left", "abc")
        DeleteSetting(APP_REG_NAME, "Startup", "Top")
        f = OpenLight()
        Dim screen = System.Windows.Forms.Screen.PrimaryScreen.Bounds
        ' The centre is worked out in floating point and then rounded by CInt: a 1920-wide screen
        ' and a 132-wide form give 960 - 66 = 894.
        Assert.Equal(CInt(screen.Width / 2 - f.Width / 2), f.Left)
        Assert.Equal(CInt(screen.Height / 2 - f.Height / 2), f.Top)
        f.Close()
    End Sub

    <Fact>
    Public Sub BlinksAndSavesItsPlaceOnEachBlink()
        Dim f = OpenLight()
        Dim redBefore = f.picRed.Visible
        ' Writing a known value first means the later check can only pass if a blink has written
        ' the form's current Left over it.
        SaveSetting(APP_REG_NAME, "Startup", "Left", "7")
        PumpUntil(Function() f.picRed.Visible <> redBefore)
        Assert.NotEqual(redBefore, f.picRed.Visible)
        Assert.NotEqual(f.picRed.Visible, f.picBlack.Visible)
        Assert.NotNull(f.picRed.Image)
        Assert.NotNull(f.picBlack.Image)
        Assert.Equal(CStr(f.Left), GetSetting(APP_REG_NAME, "Startup", "Left"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ClosingSavesThePlaceTheNextStartOpensAtButNotWhileMinimized()
        Dim f = OpenLight()
        ' A normal Close must store this position so the next OpenLight restores it.
        f.Left = 200
        f.Top = 150
        f.Close()
        f = OpenLight()
        Assert.Equal(200, f.Left)
        Assert.Equal(150, f.Top)
        ' The same known value is written again so the check after the minimized Close can show
        ' that Close did not write over it.
        SaveSetting(APP_REG_NAME, "Startup", "Left", "7")
        f.WindowState = FormWindowState.Minimized
        ' Needs a window manager, such as the README's openbox, to minimize.
        PumpUntil(Function() f.WindowState = FormWindowState.Minimized)
        Assert.Equal(FormWindowState.Minimized, f.WindowState)
        f.Close()
        Assert.Equal("7", GetSetting(APP_REG_NAME, "Startup", "Left"))
    End Sub

    <Fact>
    Public Sub ReadsAValueLongerThanTheFirstBufferOrTheDefault()
        Dim ini = Path.GetTempFileName()
        ' 150 characters, to go past the first read buffer that the test name speaks of.
        Dim value = New String("x"c, 150)
        File.WriteAllText(ini, "[Control]" & vbCrLf & "Recording=" & value & vbCrLf)
        Dim read As String = ""
        Using f As New frmMain
            f.GetIniData(ini, "Control", "Recording", read)
            Assert.Equal(value, read)
            File.Delete(ini)
            ' With the file deleted, the same call must return the default text, which starts with
            ' "Not Found".
            f.GetIniData(ini, "Control", "Recording", read)
            Assert.StartsWith("Not Found", read)
        End Using
    End Sub

    <Fact>
    Public Sub QuitsWhenTheRecordingStops()
        Dim folder = AppDomain.CurrentDomain.BaseDirectory
        Dim control = Path.Combine(folder, "RecordingIcon.txt")
        File.WriteAllText(control, "[Control]" & vbCrLf & "Recording=ON" & vbCrLf)
        ' Starts the built program under mono from the test output folder, the same folder that
        ' holds the RecordingIcon.txt control file it reads.
        Using program = Process.Start("mono", """" & Path.Combine(folder, "RecordingIcon.exe") & """")
            ' WaitForExit returning False means the program was still running after 3 seconds
            ' while the file said ON.
            Assert.False(program.WaitForExit(3000))
            File.WriteAllText(control, "[Control]" & vbCrLf & "Recording=OFF" & vbCrLf)
            Assert.True(program.WaitForExit(5000))
        End Using
    End Sub

End Class
