Imports System.IO

''' <summary>The IO tab: keys, beep, LEDs, wave and LCD.</summary>
Public Class IOTests
    Inherits FormTest

    Public Sub New()
        ' Every test in this class starts on the IO tab.
        form.TCTabDevice.SelectedTab = form.TabPage2
    End Sub

    ''' <summary>Activates the key (combo index) with the key callback (Print 1, Beep 2).</summary>
    Private Sub Activate(ByVal key As Integer, ByVal callback As Integer)
        ' The device must be open before activating, and the key and callback boxes are set before
        ' the click that reads them.
        OpenDevice()
        form.CBKey.SelectedIndex = key
        form.CBKeyCallBack.SelectedIndex = callback
        form.btnKeyActivate.PerformClick()
        Assert.Equal("Keys are activated successfully", Message)
    End Sub

    ''' <summary>A wave file of one second of silence, 8000 bytes a second.</summary>
    Private Function WaveFile() As String
        ' A 44-byte header: the RIFF size 36 + 8000 counts everything after its first 8 bytes. The
        ' 16-byte fmt chunk gives format 1, 1 channel, 8000 samples a second, 8000 bytes a second,
        ' block align 1 and 8 bits a sample. The data chunk then holds 8000 zero bytes, and 8000 /
        ' 8000 gives 1.00 s.
        Dim file As String = Path.Combine(folder, "sound.wav")
        Using writer As New BinaryWriter(New FileStream(file, FileMode.Create))
            writer.Write(Text.Encoding.ASCII.GetBytes("RIFF")) : writer.Write(36 + 8000) : writer.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            writer.Write(16) : writer.Write(CShort(1)) : writer.Write(CShort(1)) : writer.Write(8000) : writer.Write(8000)
            writer.Write(CShort(1)) : writer.Write(CShort(8)) : writer.Write(Text.Encoding.ASCII.GetBytes("data")) : writer.Write(8000)
            writer.Write(New Byte(7999) {})
        End Using
        Return file
    End Function

    <Fact>
    Public Sub KeyPrintCallbackShowsAnActiveKeyOnly()
        Activate(1, 1)
        ' With key index 1 active, a press of code 64 is expected to leave the callback box empty.
        RS_StandInPressKey(0, 64)
        ' The pause lets any callback arrive before the box is checked as empty.
        WaitFor(Function() False, 300)
        Assert.Equal("", form.TextBoxKeyCallBack.Text)
        RS_StandInPressKey(0, 32)
        Assert.True(WaitFor(Function() form.TextBoxKeyCallBack.Text = "Keycode read : 32"))
    End Sub

    <Fact>
    Public Sub KeyBeepCallbackBeepsByKey()
        ' Key index 8 covers both codes here, and the beep callback logs pattern 1 for 32 and
        ' pattern 2 for 64.
        Activate(8, 2)
        RS_StandInPressKey(0, 32)
        Assert.True(WaitFor(Function() DeviceLog().Contains("beep: pattern 1")))
        RS_StandInPressKey(0, 64)
        Assert.True(WaitFor(Function() DeviceLog().Contains("beep: pattern 2")))
    End Sub

    <Fact>
    Public Sub KeyCallbackOutlivesAGarbageCollection()
        Activate(1, 1)
        ' The forced collections come before the press, so the callback delegate handed to the
        ' library must stay referenced on the managed side for the key to still arrive.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
        RS_StandInPressKey(0, 32)
        Assert.True(WaitFor(Function() form.TextBoxKeyCallBack.Text = "Keycode read : 32"))
    End Sub

    <Fact>
    Public Sub ReadKeyShowsTheKeyStatus()
        OpenDevice()
        RS_StandInPressKey(0, 64)
        form.btnReadKey.PerformClick()
        ' After a press of 64, Read Key shows that code as its status.
        Assert.Equal("64", form.TextBoxKeyStatus.Text)
    End Sub

    <Fact>
    Public Sub BeepAndLedsReachTheDevice()
        OpenDevice()
        form.CBBeep.SelectedIndex = 2
        form.btnEmit.PerformClick()
        form.CBModeLED.SelectedIndex = 1
        form.btnModeLEDOn.PerformClick()
        form.btnModeLEDOff.PerformClick()
        form.CBFingerLEDIdx.SelectedIndex = 3
        form.CBFingerLEDColor.SelectedIndex = 1
        form.btnFingerLEDOn.PerformClick()
        form.btnFingerLEDOff.PerformClick()
        form.CBStatusLED.SelectedIndex = 2
        form.btnStatusLEDOn.PerformClick()
        form.btnStatusLEDOff.PerformClick()
        form.btnIOResetLCD.PerformClick()
        ' Each click writes one log line, in click order. Skip(1) drops the first line logged
        ' since the test began, and the scanner prefix is cut off each line.
        Assert.Equal({"beep: pattern 2", "mode LED left on", "mode LED left off", "finger LED 3 red", "finger LED 3 off",
                      "status LED yellow", "status LED off", "LCD reset"},
                     DeviceLog().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Skip(1).Select(Function(line) line.Replace("[scanner] ", "")))
    End Sub

    <Fact>
    Public Sub WavePlaysOnlyRiffWaveData()
        OpenDevice()
        ' The preset name is confirmed with Open, and the 8000-byte wave plays as 1.00 s.
        form.OpenFileDialog1.FileName = WaveFile()
        Answer("Open")
        form.btnIOPlay.PerformClick()
        Assert.Contains("wave played: 8000 bytes of sound, 1.00 s", DeviceLog())

        Answer("Cancel")
        form.btnIOPlay.PerformClick()
        ' Cancel plays nothing, so "wave played" still appears only once.
        Assert.Single(System.Text.RegularExpressions.Regex.Matches(DeviceLog(), "wave played"))

        File.WriteAllText(Path.Combine(folder, "text.wav"), "not a sound")
        form.OpenFileDialog1.FileName = Path.Combine(folder, "text.wav")
        Answer("Open")
        form.btnIOPlay.PerformClick()
        ' A file that opens but lacks the RIFF/WAVE header is refused with a message instead.
        Assert.Equal("The data is not RIFF/WAVE sound", Message)
    End Sub

    <Fact>
    Public Sub EachIOButtonBeforeInitDeviceShowsTheError()
        form.OpenFileDialog1.FileName = WaveFile()
        ' A single Answer is armed for the wave file dialog in case Play opens it.
        Answer("Open")
        For Each button As Button In {form.btnKeyActivate, form.btnReadKey, form.btnEmit, form.btnModeLEDOn, form.btnModeLEDOff,
                                      form.btnFingerLEDOn, form.btnFingerLEDOff, form.btnStatusLEDOn, form.btnStatusLEDOff,
                                      form.btnIOPlay, form.btnIOResetLCD}
            ' The message is cleared before each click so that an earlier text cannot satisfy the
            ' check.
            form.TxtBoxMSG.Clear()
            button.PerformClick()
            Assert.Equal("The device is not initialized", Message)
        Next
    End Sub
End Class
