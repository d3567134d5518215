''' <summary>Start, Init SDK, Init Device, Exit Device and closing the window.</summary>
Public Class DeviceTests
    Inherits FormTest

    <Fact>
    Public Sub StartAsksForTheDevice()
        ' The window is shown but nothing is initialised, so the program first asks for the
        ' device.
        Assert.True(form.Visible)
        Assert.Equal("Initialize the scanner device first", Message)
    End Sub

    <Fact>
    Public Sub InitSdkListsTheDevice()
        form.BtnInitSDK.PerformClick()
        Assert.Equal("SDK is initialized successfully", Message)
        ' The library reports a single device, listed by its index.
        Assert.Equal(New Object() {"Device 0"}, form.CBDeviceIndex.Items.Cast(Of Object)().ToArray())
        Assert.True(form.CBDeviceIndex.Enabled)
    End Sub

    <Fact>
    Public Sub InitDeviceShowsTheDeviceAndReadsItsOptions()
        OpenDevice()
        Assert.Equal("Select the capture mode", Message)
        ' Device text fields are trimmed of the trailing zero characters the program keeps.
        Assert.Equal("Software Scanner", form.TxtboxPName.Text.TrimEnd(ChrW(0)))
        Assert.Equal("SW-000001", form.TxtBoxSerialNum.Text.TrimEnd(ChrW(0)))
        Assert.Equal("1.00", form.TxtBoxFirmwareVer.Text.TrimEnd(ChrW(0)))
        Assert.Equal("1.0", form.TxtBoxHWVersion.Text.TrimEnd(ChrW(0)))
        Assert.Equal("1.0.0", form.TxtBoxSDKVersion.Text.TrimEnd(ChrW(0)))
        Assert.NotEqual("", form.TxtBoxSDKBuildData.Text.TrimEnd(ChrW(0)))
        ' Init Device also reads the roll options into the Option tab controls.
        Assert.Equal("Normal", form.CBRollCaptureOptionsProfile.Text)
        Assert.Equal("3000", form.TxtBoxRollTimeout.Text)
        Assert.True(form.BtnExitDevice.Enabled)
        Assert.False(form.BtnInitDevice.Enabled)
    End Sub

    <Fact>
    Public Sub InitDeviceBeforeInitSdkShowsTheError()
        form.BtnInitDevice.PerformClick()
        ' which of the two depends on whether an earlier test has initialised the SDK
        Assert.Matches("^(The SDK is not initialized|The device index is invalid)$", Message)
        Assert.False(form.BtnExitDevice.Enabled)
    End Sub

    <Fact>
    Public Sub ExitDeviceReleasesIt()
        OpenDevice()
        ' A mode is chosen first so that both capture buttons are enabled, and Exit Device must
        ' turn them off again.
        form.CBCaptureMode.SelectedIndex = 2
        form.BtnExitDevice.PerformClick()
        Assert.Equal("The device is released. You have to init the device again to reuse it", Message)
        Assert.True(form.BtnInitDevice.Enabled)
        Assert.False(form.BtnCapture.Enabled Or form.btnTakeAuto.Enabled)
        Dim info As New RealScanUIVBDNet.RS_SDK.RSDeviceInfo
        ' After the release, the info call for device 0 is expected to return a nonzero code. Init
        ' Device then works again without a new Init SDK.
        Assert.NotEqual(0, RealScanUIVBDNet.RS_SDK.RS_GetDeviceInfo(0, info))
        form.BtnInitDevice.PerformClick()
        Assert.Equal("Select the capture mode", Message)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowReleasesAllDevices()
        OpenDevice()
        ' Closing the window by itself must release the device, which the device log records.
        form.Close()
        Dim info As New RealScanUIVBDNet.RS_SDK.RSDeviceInfo
        Assert.NotEqual(0, RealScanUIVBDNet.RS_SDK.RS_GetDeviceInfo(0, info))
        Assert.Contains("device 0 released", DeviceLog())
    End Sub
End Class
