''' <summary>The Option tab and device upkeep: roll and capture options, LFD level, calibration, self test.</summary>
Public Class OptionTests
    Inherits FormTest

    Public Sub New()
        ' Every test in this class starts on the Option tab.
        form.TCTabDevice.SelectedTab = form.TabPage3
    End Sub

    <Fact>
    Public Sub RollOptionsWrittenAreReadBack()
        OpenDevice()
        form.CBRollCaptureOptionsProfile.SelectedIndex = 2
        form.CBRollCaptureOptionsDirection.SelectedIndex = 1
        form.TxtBoxRollTimeout.Text = "1500"
        form.btnRollCaptureOptionsWrite.PerformClick()
        ' Profile index 2 shows in the log as profile 3.
        Assert.Contains("roll options: direction 1, timeout 1500 ms, profile 3", DeviceLog())

        ' The controls are set to other values before Read, so what they show afterwards must come
        ' from the device: index 2 reads back as High and direction 1 as R to L.
        form.CBRollCaptureOptionsProfile.SelectedIndex = 0
        form.CBRollCaptureOptionsDirection.SelectedIndex = 0
        form.TxtBoxRollTimeout.Text = "0"
        form.btnRollCaptureOptionsRead.PerformClick()
        Assert.Equal("High", form.CBRollCaptureOptionsProfile.Text)
        Assert.Equal("R to L", form.CBRollCaptureOptionsDirection.Text)
        Assert.Equal("1500", form.TxtBoxRollTimeout.Text)

        ' "1.5s" is not a whole number, so it is refused with the same box as an empty field.
        form.TxtBoxRollTimeout.Text = "1.5s"
        Answer("OK")
        form.btnRollCaptureOptionsWrite.PerformClick()
        Assert.Equal({"Please set all the text boxes filled"}, dialogs)
    End Sub

    <Fact>
    Public Sub CaptureOptionsWrittenAreReadBackAndOutOfRangeIsRefused()
        OpenDevice()
        ' Every option is set away from the values used for the reset below, so the read-back
        ' proves each one was stored.
        form.CBAutoCaptureOption.SelectedIndex = 3
        form.CKBAutoCalibration.Checked = True
        form.CKBAdContrastEnhance.Checked = True
        form.CKBPostContrast.Checked = True
        form.CKBPostNoise.Checked = True
        form.TxtBoxReductionLevel.Text = "7"
        form.btnWriteCaptureOptions.PerformClick()

        form.CBAutoCaptureOption.SelectedIndex = 0
        For Each box As CheckBox In {form.CKBAutoCalibration, form.CKBAdContrastEnhance, form.CKBPostContrast, form.CKBPostNoise}
            box.Checked = False
        Next
        form.TxtBoxReductionLevel.Text = "0"
        form.btnReadCaptureOptions.PerformClick()
        Assert.Equal("Strict", form.CBAutoCaptureOption.Text)
        Assert.True(form.CKBAutoCalibration.Checked And form.CKBAdContrastEnhance.Checked And form.CKBPostContrast.Checked And form.CKBPostNoise.Checked)
        Assert.Equal("7", form.TxtBoxReductionLevel.Text)

        ' 500 passes the number check, but the device refuses it, and this shows in the message
        ' box without a dialog.
        form.TxtBoxReductionLevel.Text = "500"
        form.btnWriteCaptureOptions.PerformClick()
        Assert.Equal("A parameter is out of range", Message)

        form.TxtBoxReductionLevel.Text = ""
        Answer("OK")
        form.btnWriteCaptureOptions.PerformClick()
        ' dialogs holds a single entry because the out-of-range write opened no box.
        Assert.Equal({"Please set all the text boxes filled"}, dialogs)
    End Sub

    <Fact>
    Public Sub LfdLevelWrittenIsReadBack()
        OpenDevice()
        form.SelectLFDLevel.SelectedIndex = 4
        form.WriteLFDLevel.PerformClick()
        form.SelectLFDLevel.SelectedIndex = 0
        form.ReadLFDLevel.PerformClick()
        Assert.Equal("Level 4", form.SelectLFDLevel.Text)

        ' With no item selected, index -1 is written and the device refuses it.
        form.SelectLFDLevel.SelectedIndex = -1
        form.WriteLFDLevel.PerformClick()
        Assert.Equal("A parameter is out of range", Message)
    End Sub

    <Fact>
    Public Sub CalibrateNeedsTheDevice()
        ' Calibration is on the first tab, and before Init Device it is refused.
        form.TCTabDevice.SelectedTab = form.TabPage1
        form.Calibration.PerformClick()
        Assert.Equal("The device is not initialized", Message)
        OpenDevice()
        form.Calibration.PerformClick()
        Assert.Equal("The device is calibrated", Message)
        Assert.Contains("calibration done", DeviceLog())
    End Sub

    <Fact>
    Public Sub SelfTestRunsTheChosenTest()
        form.TCTabDevice.SelectedTab = form.TabPage1
        OpenDevice()
        form.SelfTests.PerformClick()
        ' No test type is chosen yet, so the run is refused as out of range.
        Assert.Equal("A parameter is out of range", Message)
        form.SelfTestType.SelectedIndex = 0
        form.SelfTests.PerformClick()
        Assert.Equal("The Illumination self test is passed", Message)

        ' A white 20 x 20 image with a black diagonal where x = y makes the dirt test, type index
        ' 1, fail.
        Platen(20, 20, Function(x, y) If(x = y, 0, 255))
        form.SelfTestType.SelectedIndex = 1
        form.SelfTests.PerformClick()
        Assert.Equal("The self test failed: the sensor is not clean", Message)
        Assert.Contains("dirt self test: failed", DeviceLog())
    End Sub
End Class
