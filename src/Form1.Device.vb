' Drives a fingerprint scanner through the RS_SDK wrapper from a Windows Forms window: it
' initialises the SDK and a device, applies a capture mode, captures images and passes each image
' to the action chosen in CBCaptureCallback. Form fields carry the shared state: m_DeviceHandle is
' written by device init and read by nearly every SDK call, and the mode handler sets
' m_captureMode, m_slapType and m_fingerCount, which segmentation and sequence check later read.
' The expected order is BtnInitSDK, then BtnInitDevice, then a capture mode, then a capture; the
' capture buttons re-run the mode handler themselves. Captured images reach the same dispatch from
' three places: the auto-capture callback, the manual trigger and the Take Auto worker. SDK
' callbacks and the worker thread hand their data to UI-thread methods through Invoke, and every
' failure code is turned into text by RS_GetErrString and shown in TxtBoxMSG.
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Imaging

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting SelectedIndex here raises CBCaptureMode_SelectedIndexChanged before m_DeviceHandle
    ''' is set. Index 0 maps to mode 0, which makes no device call, so this is harmless before a
    ''' device exists.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.CBCaptureMode.SelectedIndex = 0
        'init member vars
        m_DeviceHandle = -1
        ' The device information boxes start empty and are filled by BtnInitDevice_Click once a
        ' device is open.
        TxtBoxProductName.Text = ""
        TxtBoxFirmwareVer.Text = ""
        Me.CBCaptureCallback.SelectedIndex = 0
        TxtBoxImageInfo.Text = ""
        m_ImageWidth = 0
        m_ImageHeight = 0
        ' True means no view window is running, so Form1_Closed and BtnExitDevice_Click skip
        ' RS_StopViewWindow.
        m_PreviewStopped = True
        CBAutoCapture.Enabled = True

        TxtBoxMSG.Text = "Initialize the scanner device first"
        ' These option controls start at their first entry; GetRollFingerOption and
        ' GetCaptureOptions replace them with the device's values after a successful device init.
        Me.CBRollCaptureOptionsProfile.SelectedIndex = 0
        Me.CBRollCaptureOptionsDirection.SelectedIndex = 0
        TxtBoxRollTimeout.Text = 0
        CBAutoCaptureOption.SelectedIndex = 0
        TxtBoxReductionLevel.Text = 0
        CBKey.SelectedIndex = 0
        CBKeyCallBack.SelectedIndex = 0

        ' The LED and beep combo positions are passed straight to the SDK as numbers by the LED
        ' and beep handlers further down.
        CBModeLED.SelectedIndex = 0

        CBFingerLEDIdx.SelectedIndex = 0
        CBFingerLEDColor.SelectedIndex = 0
        CBStatusLED.SelectedIndex = 0

        CBBeep.SelectedIndex = 0
        ' These are the default custom capture area values. They are only parsed when the custom
        ' mode (position 14) is chosen in CBCaptureMode.
        customCaptX.Text = "0"
        customCaptY.Text = "0"
        customCaptW.Text = "1"
        customCaptH.Text = "1"

        ' The delegates are kept in form fields rather than locals, so they stay reachable for the
        ' life of the form; native code that keeps a function pointer to them needs that.
        previewCallback = New RS_SDK.RSRawCaptureCallback(AddressOf PreviewDataCallback)
        advPreviewCallback = New RS_SDK.RSAdvPreviewCallback(AddressOf advPreviewDataCallback)
        captureCallback = New RS_SDK.RSRawCaptureCallback(AddressOf RawCaptureCallback)
    End Sub

    ''' <summary>
    ''' Closing stops a running view window first and then releases every device. A failed stop is
    ''' only reported, and the release still runs.
    ''' </summary>
    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Dim ResultValue As Integer

        If m_PreviewStopped <> True Then
            ResultValue = RS_SDK.RS_StopViewWindow(m_DeviceHandle)
            If ResultValue <> ERR_SUCCESS Then
                Dim ErrorString As String = ""
                RS_GetErrString(ResultValue, ErrorString)
                Me.TxtBoxMSG.Text = ErrorString
            End If
        End If

        'Release the resource, if you can, it is best to explicitly call RS_ExitDevice on the handle UI uses previously before closing the app
        'it could free up resources for other apps, rather than leaving it to garbage collector
        RS_SDK.RS_ExitAllDevices()
    End Sub

    '// RS_GetErrString
    '// Get error string from errorCode
    '// Input :
    '//		errorCode : error code
    '// Output : 
    '//		errorMsg	:	error string

    Private Sub RS_GetErrString(ByVal errorCode As Integer, ByRef errorMsg As String)

        Dim i As Integer
        ' The ByRef result is reset first, so text from an earlier call never remains in it.
        errorMsg = ""
        ' array(1024) declares 1025 bytes with indices 0 to 1024, which is exactly the range the
        ' loop below reads.
        Dim array(1024) As Byte

        RS_SDK.RS_GetErrStringChar(errorCode, array)

        ' Each byte becomes the character with the same code. The zero terminator is appended
        ' before the loop exits, so the text ends with a null character; if no zero byte appears,
        ' all 1025 bytes are used.
        For i = 0 To 1024
            errorMsg = errorMsg + Convert.ToChar(array(i))
            If array(i) = 0 Then Exit For
        Next

    End Sub

    '// RS_GetCaptureStatusString
    '// Get Capture Status string from statusCode
    '// Input :
    '//		statusCode : status code
    '// Output : 
    '//		statusMsg	:	status string


    Private Sub RS_GetCaptureStatusString(ByVal statusCode As Integer, ByRef statusMsg As String)

        Dim i As Integer
        statusMsg = ""
        Dim array(1024) As Byte

        ' This uses the same byte-to-text conversion as RS_GetErrString, but for capture status
        ' codes; AdvPreviewCallbackInt shows the result under the preview.
        RS_SDK.RS_GetCaptureStatusStringChar(statusCode, array)

        For i = 0 To 1024
            statusMsg = statusMsg + Convert.ToChar(array(i))
            If array(i) = 0 Then Exit For
        Next

    End Sub

    '// Init SDK

    Private Sub BtnInitSDK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnInitSDK.Click
        Dim i As Integer
        Dim ResultValue As Integer
        Dim deviceCount As Integer
        Dim filePath As String = ""
        'add path for files you want to load on SDK init
        ResultValue = RS_SDK.RS_InitSDK(filePath, 0, deviceCount)

        ' On failure the device list is left untouched and no device can be chosen.
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Exit Sub
        End If

        Me.TxtBoxMSG.Text = "SDK is initialized successfully"
        ' One entry is added per detected device, so entry i's position equals the device index
        ' that BtnInitDevice_Click passes to RS_InitDevice.
        For i = 0 To (deviceCount - 1)
            Me.CBDeviceIndex.Items.Add("Device " + CStr(i))
        Next i

        ' With zero devices the index combo is disabled, because there is nothing to open.
        If deviceCount > 0 Then
            Me.CBDeviceIndex.SelectedIndex = 0
            Me.CBDeviceIndex.Enabled = True
        Else
            Me.CBDeviceIndex.Enabled = False
        End If

    End Sub

    '// Init Device

    Private Sub BtnInitDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnInitDevice.Click

        Dim ResultValue As Integer
        Dim DeviceIndex As Integer
        Dim i As Integer
        ' The device index is simply the combo position, which matches the "Device i" labels added
        ' by BtnInitSDK_Click.
        DeviceIndex = CBDeviceIndex.SelectedIndex
        ' On success the SDK writes the new handle into m_DeviceHandle by reference. Every later
        ' device call uses that handle.
        ResultValue = RS_SDK.RS_InitDevice(DeviceIndex, m_DeviceHandle)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Exit Sub
        End If

        ' Device information is requested up to three times, with a 100 ms sleep after each
        ' failure. If all three fail, ResultValue keeps the last failure and is reported below.
        For i = 0 To 2
            ResultValue = RS_SDK.RS_GetDeviceInfo(m_DeviceHandle, m_DeviceInfo)

            If ResultValue = ERR_SUCCESS Then
                Exit For
            End If

            RS_SDK.Sleep(100)
        Next

        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Exit Sub
        End If

        ' Each byte array is decoded whole as ASCII, so any padding bytes in the structure also
        ' end up in the text.
        Me.TxtboxPName.Text = System.Text.Encoding.ASCII.GetString(m_DeviceInfo.productName)

        Me.TxtBoxSerialNo.Text = System.Text.Encoding.ASCII.GetString(m_DeviceInfo.deviceID)
        Me.TxtBoxFWVersion.Text = System.Text.Encoding.ASCII.GetString(m_DeviceInfo.firmwareVersion)
        Me.TxtBoxHWVersion.Text = System.Text.Encoding.ASCII.GetString(m_DeviceInfo.hardwareVersion)

        ' A failure here is not reported, and the SDK version boxes simply keep their earlier
        ' text.
        ResultValue = RS_SDK.RS_GetSDKInfo(m_SDKInfo)

        If ResultValue = ERR_SUCCESS Then
            Me.TxtBoxSDKVersion.Text = System.Text.Encoding.ASCII.GetString(m_SDKInfo.version)
            TxtBoxSDKBuildData.Text = System.Text.Encoding.ASCII.GetString(m_SDKInfo.buildDate)
        End If

        ' The same values are copied into a second set of boxes elsewhere on the form.
        TxtBoxProductName.Text = TxtboxPName.Text
        TxtBoxSerialNum.Text = TxtBoxSerialNo.Text
        TxtBoxFirmwareVer.Text = TxtBoxFWVersion.Text
        TxtBoxMSG.Text = "Select the capture mode"

        ' cant be pressing these while its trying to capture or init again..
        Me.CBDeviceIndex.Enabled = False
        ' Once a device is open, only Exit is offered. This prevents a second init from
        ' overwriting m_DeviceHandle while the first handle is still open.
        Me.BtnExitDevice.Enabled = True
        BtnInitDevice.Enabled = False
        ' Both reads report their own failures in TxtBoxMSG, which overwrites the "Select the
        ' capture mode" text set just above.
        GetRollFingerOption()
        GetCaptureOptions()
    End Sub

    '// Exit Device

    Private Sub BtnExitDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExitDevice.Click

        Dim ResultValue As Integer

        ' A running view window is stopped before the device is released. A failed stop is shown,
        ' but the release still goes ahead.
        If m_PreviewStopped = False Then
            ResultValue = RS_SDK.RS_StopViewWindow(m_DeviceHandle)
            If ResultValue <> ERR_SUCCESS Then
                Dim ErrorString As String = ""
                RS_GetErrString(ResultValue, ErrorString)
                TxtBoxMSG.Text = ErrorString
            End If
        End If

        ' If the release fails, the buttons stay as they are, so the user can try Exit again.
        ResultValue = RS_SDK.RS_ExitDevice(m_DeviceHandle)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            TxtBoxMSG.Text = ErrorString
            Exit Sub
        End If

        CBDeviceIndex.Enabled = True
        BtnExitDevice.Enabled = False
        BtnInitDevice.Enabled = True

        ' Index 0 maps to mode 0: the handler makes no device call and only disables capture.
        Me.CBCaptureMode.SelectedIndex = 0  'changing device possible in diff modes although capture not and command will fail
        ' After release no view window can be running, so the flag is set back to its idle state.
        m_PreviewStopped = True

        TxtBoxMSG.Text = "The device is released. You have to init the device again to reuse it"
    End Sub

    '// Choose Capture Mode

    Private Sub CBCaptureMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBCaptureMode.SelectedIndexChanged
        Dim i As Integer
        Dim ResultValue As Integer
        Dim ErrorString As String
        ' This table maps a combo position to an SDK mode number. Positions 0 to 7 map to
        ' themselves, 8 and 9 to 18 and 19, 10 to 13 to 64 to 67, and 14 to the custom mode 255;
        ' for example, position 9 gives mode 19.
        Dim CaptureModes(14) As Integer
        Dim comboBoxIndex As Integer
        CaptureModes(0) = 0
        CaptureModes(1) = 1
        CaptureModes(2) = 2
        CaptureModes(3) = 3
        CaptureModes(4) = 4
        CaptureModes(5) = 5
        CaptureModes(6) = 6
        CaptureModes(7) = 7
        CaptureModes(8) = 18
        CaptureModes(9) = 19
        CaptureModes(10) = 64
        CaptureModes(11) = 65
        CaptureModes(12) = 66
        CaptureModes(13) = 67
        CaptureModes(14) = 255 '' custom mode
        ' This finds the table entry for the selected position. When nothing is selected (index
        ' -1), no position matches and m_captureMode keeps its previous value.
        For comboBoxIndex = 0 To 16
            If comboBoxIndex = CBCaptureMode.SelectedIndex Then
                m_captureMode = CaptureModes(comboBoxIndex)
                Exit For
            End If
        Next
        ' Mode 0 touches no device and only disables capture below. This is what makes the call
        ' from Form1_Load and BtnExitDevice_Click possible without a valid handle.
        If m_captureMode = 255 Then
            ' The form is repainted before the custom-area boxes are read.
            Me.Update()
            ' All four custom-area values are required, each a whole number.
            If Not Integer.TryParse(customCaptX.Text, Nothing) Or Not Integer.TryParse(customCaptY.Text, Nothing) Or Not Integer.TryParse(customCaptW.Text, Nothing) Or Not Integer.TryParse(customCaptH.Text, Nothing) Then
                MessageBox.Show("Please set all the text boxes filled")
                m_bCaptureModeSelected = False
                Exit Sub
            End If
            ' The four values have already passed TryParse above, so CInt cannot fail here. They
            ' are kept in fields because BtnCapture_Click shows the width and height in its
            ' confirmation text.
            m_nCustomCaptX = CInt(customCaptX.Text)
            m_nCustomCaptY = CInt(customCaptY.Text)
            m_nCustomCaptW = CInt(customCaptW.Text)
            m_nCustomCaptH = CInt(customCaptH.Text)
            ' This sets the custom area as x, y, width and height on the device.
            ResultValue = RS_SDK.RS_SetManualCaptureMode(m_DeviceHandle, m_nCustomCaptX, m_nCustomCaptY, m_nCustomCaptW, m_nCustomCaptH, 0, True)
        ElseIf m_captureMode <> 0 Then
            ' The slap type and finger count feed segmentation, target storing and sequence check.
            ' For example, mode 19 gives slap type 4 and two fingers. Modes not listed here (1, 6,
            ' 7 and 64 to 67) keep whatever values the previous mode set.
            Select Case m_captureMode
                Case 2
                    m_slapType = 6
                    m_fingerCount = 1
                Case 18
                    m_slapType = 6
                    m_fingerCount = 1
                Case 3, 19
                    m_slapType = 4
                    m_fingerCount = 2
                Case 4
                    m_slapType = 1
                    m_fingerCount = 4
                Case 5
                    m_slapType = 2
                    m_fingerCount = 4
            End Select
            ' The capture direction is the combo position. With nothing selected, the previous
            ' m_captureDir is sent again.
            If selCaptureDir.SelectedIndex <> -1 Then
                m_captureDir = selCaptureDir.SelectedIndex
            End If
            ResultValue = RS_SDK.RS_SetCaptureModeWithDir(m_DeviceHandle, m_captureMode, m_captureDir, 0, True)
        End If
        ' In mode 0 no call has assigned ResultValue, so it still holds its default value of 0
        ' when this test runs.
        If ResultValue <> ERR_SUCCESS Then
            'Device may be pulled off

            ErrorString = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString

            ' Any failure disables every capture button and clears m_bCaptureModeSelected.
            ' BtnCapture_Click and btnTakeAuto_Click both check that flag before capturing.
            Me.BtnCapture.Enabled = False
            Me.BtnStopCapture.Enabled = False
            Me.BtnManualCapture.Enabled = False
            Me.btnTakeAuto.Enabled = False
            m_bCaptureModeSelected = False
            Exit Sub
        End If

        ' The size is cleared first, so if RS_GetImageSize fails below, the form shows no size and
        ' the saved size is 0 by 0.
        m_ImageWidth = 0
        m_ImageHeight = 0
        Me.TxtBoxImageInfo.Text = ""

        If Me.CBCaptureMode.SelectedIndex = 0 Then

            'Disable capture
            BtnCapture.Enabled = False
            BtnStopCapture.Enabled = False
            BtnManualCapture.Enabled = False
            btnTakeAuto.Enabled = False
            m_bCaptureModeSelected = False

            Me.TxtBoxMSG.Text = "Capture is disabled"
            Exit Sub
        End If

        ' Positions 4 and 5 are the four-finger modes 4 and 5. One hand's boxes are cleared and
        ' the other hand's are set Indeterminate. SegmentationImage counts only Checked boxes, so
        ' the other hand can never be marked as missing.
        If Me.CBCaptureMode.SelectedIndex = 4 Then
            For i = 0 To 3
                Me.leftFingers.SetItemCheckState(i, CheckState.Unchecked)
                Me.rightFingers.SetItemCheckState(i, CheckState.Indeterminate)
            Next i
        ElseIf Me.CBCaptureMode.SelectedIndex = 5 Then
            For i = 0 To 3

                Me.rightFingers.SetItemCheckState(i, CheckState.Unchecked)
                Me.leftFingers.SetItemCheckState(i, CheckState.Indeterminate)
            Next i
        End If

        'Set capture mode successfully, now try to get image size
        ResultValue = RS_SDK.RS_GetImageSize(m_DeviceHandle, m_ImageWidth, m_ImageHeight)

        ' m_ImageWidth and m_ImageHeight are the dimensions SaveImage and ViewImage use to build
        ' bitmaps, so they must match the images this mode produces.
        If ResultValue = ERR_SUCCESS Then
            Me.TxtBoxImageInfo.Text = CStr(m_ImageWidth) + " x " + CStr(m_ImageHeight)
        End If

        'Enable capture
        m_bCaptureModeSelected = True
        ' Only Start and Take Auto are offered here. Stop and the manual trigger become available
        ' after a capture has started.
        BtnCapture.Enabled = True
        BtnStopCapture.Enabled = False
        BtnManualCapture.Enabled = False
        btnTakeAuto.Enabled = True

        Me.TxtBoxMSG.Text = "Press Start or Take Auto and place fingers on the scanner"
    End Sub

    '// Capture Callback
    '// You should define your own callback based on your language. 
    '// For the C/C++/VB examples, you should define your callback like this:
    '// Void BtnCaptureCallback(int nDeviceHandle, int nErrorCode, const unsigned char *pbyImgData, int nWidth, int nHeight);

    Private Sub RawCaptureCallbackInt(ByVal nDeviceHandle As Integer, ByVal nErrorCode As Integer, ByVal pbyImgData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer)
        Dim ResultValue As Integer
        ' These hold up to four segment images and finger centres, filled by SegmentationImage.
        Dim FVSegments(3) As IntPtr

        Dim xCoordinate(3) As Integer
        Dim yCoordinate(3) As Integer

        Dim numOfSegments As Integer

        ' Any code other than success or 134 is treated as an error. Code 134 goes down the same
        ' path as success.
        If nErrorCode <> ERR_SUCCESS And nErrorCode <> 134 Then
            Dim ErrorString As String = ""
            RS_GetErrString(nErrorCode, ErrorString)
            If ResultValue = ERR_SUCCESS Then


                Me.TxtBoxMSG.Text = ErrorString
                Exit Sub
            End If
        Else
            ' different for preview callback
            Me.TxtBoxMSG.Text = "An image is captured successfully"
            ' The image is first stored as a sequence-check target, which only happens when that
            ' action is selected, and then the chosen action runs.
            SaveSeqCheckTargetProcess(pbyImgData, nWidth, nHeight)
            ' This dispatches on the CBCaptureCallback position, using the RS_SAVE, RS_ENLARGE,
            ' RS_SEGMENT, RS_SEGMENTSAVE and RS_SEQCHECK constants.
            If Me.CBCaptureCallback.SelectedIndex = RS_SAVE Then
                SaveImage(pbyImgData)
            ElseIf Me.CBCaptureCallback.SelectedIndex = RS_ENLARGE Then
                ViewImage(pbyImgData)
            ElseIf Me.CBCaptureCallback.SelectedIndex = RS_SEGMENT Or Me.CBCaptureCallback.SelectedIndex = RS_SEGMENTSAVE Then
                ' numOfSegments and the segment and coordinate arrays are filled by segmentation
                ' and reused by the save step when index 4 is selected.
                SegmentationImage(pbyImgData, nWidth, nHeight, m_DeviceHandle, numOfSegments, FVSegments, xCoordinate, yCoordinate)
                If Me.CBCaptureCallback.SelectedIndex = RS_SEGMENTSAVE Then
                    SegmentationSaveImage(pbyImgData, nWidth, nHeight, numOfSegments, FVSegments, xCoordinate, yCoordinate)
                End If
            ElseIf Me.CBCaptureCallback.SelectedIndex = RS_SEQCHECK Then
                SequenceCheckProcess(pbyImgData, nWidth, nHeight)
            End If
            ' After a handled image, the form returns to its ready state so that a new capture can
            ' be started.
            Me.BtnCapture.Enabled = True
            Me.btnTakeAuto.Enabled = True
            BtnStopCapture.Enabled = False
            BtnManualCapture.Enabled = False
        End If
    End Sub

    '// Preview Callback
    '// You should define your own callback based on your language. 

    Private Sub PreviewCallbackInt(ByVal nDeviceHandle As Integer, ByVal nErrorCode As Integer, ByVal pbyImgData As Byte(), ByVal nWidth As Integer, ByVal nHeight As Integer)
        Dim localwidth As Integer

        ' The width is trimmed down to a multiple of 4; for example, 803 becomes 800 and the last
        ' three columns of every row are dropped.
        localwidth = nWidth

        'DIB has a restriction that the rows of image data must align on 4 bytes
        If localwidth Mod 4 <> 0 Then
            localwidth = localwidth - (localwidth Mod 4)
        End If

        Dim imagedata(localwidth * nHeight - 1) As Byte
        ' Source row i starts at i*nWidth and destination row i at i*localwidth, so only the trim
        ' at the end of each row is skipped.
        For i As Integer = 0 To nHeight - 1
            For j As Integer = 0 To localwidth - 1
                imagedata(i * localwidth + j) = pbyImgData(i * nWidth + j)
            Next j
        Next i

        Dim bitmap1 As Bitmap = New Bitmap(localwidth, nHeight, PixelFormat.Format8bppIndexed)
        'update palette to grayscale palette
        Dim bmData As BitmapData = bitmap1.LockBits(New Rectangle(0, 0, localwidth, nHeight), ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed)

        ' A single copy of the whole buffer works here because an 8-bit row whose width is a
        ' multiple of 4 has a stride equal to its width, so there are no gaps between bitmap rows.
        Copy(imagedata, 0, bmData.Scan0, imagedata.Length)
        bitmap1.UnlockBits(bmData)

        ' The palette becomes a grey ramp where entry n is (n, n, n), so each pixel byte is shown
        ' as its brightness.
        Dim colorPalette As System.Drawing.Imaging.ColorPalette = bitmap1.Palette
        For grayIndex As Integer = 0 To 255
            colorPalette.Entries(grayIndex) = Color.FromArgb(grayIndex, grayIndex, grayIndex)
        Next grayIndex
        bitmap1.Palette = colorPalette
        ' The replaced frame is not disposed here; PreviewDataCallback has already disposed it and
        ' cleared the box before calling this method.
        Me.PBViewWindow.Image = bitmap1
    End Sub

    ''' <summary>
    ''' This builds the frame the same way as PreviewCallbackInt, but it disposes the old frame
    ''' itself and also shows the capture status text.
    ''' </summary>
    Private Sub AdvPreviewCallbackInt(ByVal nDeviceHandle As Integer, ByVal nErrorCode As Integer, ByVal pbyImgData As Byte(), ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal nQuality As Integer, ByVal nStatus As Integer)
        Dim ErrorString As String = ""

        Dim localwidth As Integer
        localwidth = nWidth

        'DIB has a restriction that the rows of image data must align on 4 bytes
        If localwidth Mod 4 <> 0 Then
            localwidth = localwidth - (localwidth Mod 4)
        End If

        Dim imagedata(localwidth * nHeight - 1) As Byte
        For i As Integer = 0 To nHeight - 1
            For j As Integer = 0 To localwidth - 1
                imagedata(i * localwidth + j) = pbyImgData(i * nWidth + j)
            Next j
        Next i

        Dim bitmap1 As Bitmap = New Bitmap(localwidth, nHeight, PixelFormat.Format8bppIndexed)
        'update palette to grayscale palette
        Dim bmData As BitmapData = bitmap1.LockBits(New Rectangle(0, 0, localwidth, nHeight), ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed)
        Copy(imagedata, 0, bmData.Scan0, imagedata.Length)
        bitmap1.UnlockBits(bmData)

        Dim colorPalette As System.Drawing.Imaging.ColorPalette = bitmap1.Palette
        For grayIndex As Integer = 0 To 255
            colorPalette.Entries(grayIndex) = Color.FromArgb(grayIndex, grayIndex, grayIndex)
        Next grayIndex
        bitmap1.Palette = colorPalette
        ' The previous frame is disposed once it is no longer shown.
        Dim previousImage As Image = Me.PBViewWindow.Image
        Me.PBViewWindow.Image = bitmap1
        If previousImage IsNot Nothing Then previousImage.Dispose()

        ' The status code is converted to text on every frame, so captureGuideMsg always follows
        ' the latest frame.
        RS_GetCaptureStatusString(nStatus, ErrorString)
        Me.captureGuideMsg.Text = ErrorString
    End Sub

    '// You better define your own callback instead of using raw pointer to call another function
    Private Sub RawCaptureCallback(ByVal nDeviceHandle As Integer, ByVal nErrorCode As Integer, ByVal pbyImgData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer)
        ' Invoke blocks the SDK's thread until the UI thread has finished RawCaptureCallbackInt,
        ' so pbyImgData is only read while this callback is still running.
        Me.Invoke(New RSRawCaptureCallbackInt(AddressOf RawCaptureCallbackInt), nDeviceHandle, nErrorCode, pbyImgData, nWidth, nHeight)
    End Sub

    Private Sub PreviewDataCallback(ByVal nDeviceHandle As Integer, ByVal nErrorCode As Integer, ByVal pbyImgData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer)
        If m_bDirectDraw Then
            Return
        End If
        ' The native frame is copied into a managed array on the calling thread before anything is
        ' handed to the UI thread.
        Dim previewData(nWidth * nHeight) As Byte

        Copy(pbyImgData, previewData, 0, nWidth * nHeight)

        ' The preview box belongs to the UI thread, so it is cleared there. The frame it drops is
        ' disposed at once rather than left to the garbage collector.
        Me.Invoke(New MethodInvoker(Sub()
                                        If PBViewWindow.Image IsNot Nothing Then PBViewWindow.Image.Dispose()
                                        PBViewWindow.Image = Nothing
                                        PBViewWindow.BackColor = Color.Empty
                                        PBViewWindow.Invalidate()
                                    End Sub))

        ' PreviewCallbackInt receives the managed copy and turns it into a bitmap on the UI
        ' thread.
        Me.Invoke(New RSRawPreviewCallback(AddressOf PreviewCallbackInt), nDeviceHandle, nErrorCode, previewData, nWidth, nHeight)

    End Sub

    Private Sub advPreviewDataCallback(ByVal nDeviceHandle As Integer, ByVal nErrorCode As Integer, ByVal pbyImgData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal nQuality As Integer, ByVal nStatus As Integer)
        If m_bDirectDraw Then
            Return
        End If
        Dim previewData(nWidth * nHeight) As Byte

        Copy(pbyImgData, previewData, 0, nWidth * nHeight)

        ' This path has no separate clearing step, because AdvPreviewCallbackInt disposes the
        ' previous frame itself.
        Me.Invoke(New RSRawAdvPreviewCallback(AddressOf AdvPreviewCallbackInt), nDeviceHandle, nErrorCode, previewData, nWidth, nHeight, nQuality, nStatus)

    End Sub

    '// Start Capture

    Private Sub BtnCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCapture.Click
        Dim ResultValue As Integer
        Dim szMessage As String
        Dim modeResponse As System.Windows.Forms.DialogResult
        ' The selected mode is applied to the device again, so m_captureMode, m_slapType and the
        ' image size match what will be captured. If that fails, the flag check below stops the
        ' capture.
        CBCaptureMode_SelectedIndexChanged(Nothing, Nothing)
        If Not m_bCaptureModeSelected Then
            TxtBoxMSG.Text = "Capture mode isn't selected successfully"
            Exit Sub
        End If
        If m_captureMode = 255 Then
            ' In custom mode the user confirms the width and height stored by the mode handler;
            ' answering No cancels the start.
            szMessage = "Do you want to capture in custom size(" & m_nCustomCaptW & "x" & m_nCustomCaptH & ")"
            modeResponse = MessageBox.Show(szMessage, "", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)
            If modeResponse = DialogResult.No Then Exit Sub
        ElseIf m_captureMode = 1 Then
            TxtBoxMSG.Text = "Roll a finger on the sensor"
        Else
            TxtBoxMSG.Text = "Place fingers on the sensor"
        End If
        ' The capture callback is registered only for automatic capture. Without it, the image is
        ' fetched later by BtnManualCapture_Click.
        If Me.CBAutoCapture.Checked Then RS_SDK.RS_RegisterCaptureDataCallback(m_DeviceHandle, captureCallback)

        ' The second argument tells the SDK whether to capture automatically, using the state of
        ' the same check box.
        ResultValue = RS_SDK.RS_StartCapture(m_DeviceHandle, Me.CBAutoCapture.Checked, 0)
        If ResultValue <> ERR_SUCCESS Then
            'Start capture failed
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        Else
            Me.BtnCapture.Enabled = False
            Me.BtnStopCapture.Enabled = True
            Me.btnTakeAuto.Enabled = False
            ' The manual trigger is offered only when the capture is not automatic.
            If Me.CBAutoCapture.Checked Then
                Me.BtnManualCapture.Enabled = False
            Else
                Me.BtnManualCapture.Enabled = True
            End If
        End If
    End Sub

    '// Stop Capture

    Private Sub BtnStopCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStopCapture.Click
        Dim ResultValue As Integer
        ' The buttons return to their ready state even if the abort fails; the failure is only
        ' shown.
        ResultValue = RS_SDK.RS_AbortCapture(m_DeviceHandle)
        If ResultValue <> ERR_SUCCESS Then
            'Abort failed
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If

        BtnCapture.Enabled = True
        btnTakeAuto.Enabled = True
        BtnStopCapture.Enabled = False
        BtnManualCapture.Enabled = False
    End Sub

    '// Manual Trigger

    Private Sub BtnManualCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnManualCapture.Click
        Dim ResultValue As Integer
        Dim pImageData As IntPtr
        Dim FVSegments(3) As IntPtr
        Dim nHeight As Integer
        Dim nWidth As Integer

        Dim xCoordinate(3) As Integer
        Dim yCoordinate(3) As Integer
        Dim numOfSegments As Integer

        ' The 5000 is passed as the wait argument. On success the SDK returns an image pointer
        ' that must later be released with RS_FreeImageData.
        ResultValue = RS_SDK.RS_TakeCurrentImageData(Me.m_DeviceHandle, 5000, pImageData, nWidth, nHeight)

        ' As in RawCaptureCallbackInt, code 134 is handled like success.
        If ResultValue = ERR_SUCCESS Or ResultValue = 134 Then
            'Capture is successful

            Me.TxtBoxMSG.Text = "An image is captured successfully"
            SaveSeqCheckTargetProcess(pImageData, nWidth, nHeight)
            If Me.CBCaptureCallback.SelectedIndex = RS_SAVE Then
                SaveImage(pImageData)
            ElseIf Me.CBCaptureCallback.SelectedIndex = RS_ENLARGE Then
                ViewImage(pImageData)
            ElseIf Me.CBCaptureCallback.SelectedIndex = RS_SEGMENT Or Me.CBCaptureCallback.SelectedIndex = RS_SEGMENTSAVE Then
                SegmentationImage(pImageData, nWidth, nHeight, m_DeviceHandle, numOfSegments, FVSegments, xCoordinate, yCoordinate)
                If Me.CBCaptureCallback.SelectedIndex = RS_SEGMENTSAVE Then
                    SegmentationSaveImage(pImageData, nWidth, nHeight, numOfSegments, FVSegments, xCoordinate, yCoordinate)
                End If
            ElseIf Me.CBCaptureCallback.SelectedIndex = RS_SEQCHECK Then
                SequenceCheckProcess(pImageData, nWidth, nHeight)
            End If
            ' The image is freed only after every action has used it, including
            ' SaveSeqCheckTargetProcess, which copies it first.
            RS_SDK.RS_FreeImageData(pImageData)
        Else
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If

        Me.BtnCapture.Enabled = True
        Me.BtnStopCapture.Enabled = False
        Me.BtnManualCapture.Enabled = False
        btnTakeAuto.Enabled = True
    End Sub
    Private Function GetRollFingerOption() As Integer
        Dim ResultValue As Integer
        Dim direction As Integer
        Dim timeout As Integer
        Dim profile As Integer

        ResultValue = RS_SDK.RS_GetRollFingerOption(m_DeviceHandle, direction, timeout, profile)
        If ResultValue = ERR_SUCCESS Then
            ' The SDK numbers profiles from 1, so for example profile 2 selects combo position 1.
            CBRollCaptureOptionsProfile.SelectedIndex = profile - 1
            Me.CBRollCaptureOptionsDirection.SelectedIndex = direction
            ' The integer timeout is converted to text by VB when it is assigned.
            TxtBoxRollTimeout.Text = timeout
        Else
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If
        Return ResultValue
    End Function

    Private Sub btnRollCaptureOptionsRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRollCaptureOptionsRead.Click
        Dim ResultValue As Integer

        ' GetRollFingerOption has already shown its own failure, so this writes the same message
        ' again.
        ResultValue = GetRollFingerOption()
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If

    End Sub
    Private Function SetRollFingerOption() As Integer
        Dim direction As Integer
        Dim timeout As Integer
        Dim profile As Integer

        Dim ResultValue As Integer


        ' The direction is sent as the raw combo position.
        direction = CBRollCaptureOptionsDirection.SelectedIndex
        profile = CBRollCaptureOptionsProfile.SelectedIndex + 1 '' SDK starts at 1 instead of 0
        ' The timeout box must hold a whole number; else nothing is written.
        If Not Integer.TryParse(TxtBoxRollTimeout.Text, timeout) Then
            MessageBox.Show("Please set all the text boxes filled")
            ' ERR_SUCCESS is returned here so that the click handler adds nothing to the message
            ' box that was just shown.
            Return ERR_SUCCESS
        End If

        ResultValue = RS_SDK.RS_SetRollFingerOption(m_DeviceHandle, direction, timeout, profile)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If
        Return ResultValue
    End Function


    Private Sub btnRollCaptureOptionsWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRollCaptureOptionsWrite.Click
        Dim ResultValue As Integer

        ResultValue = SetRollFingerOption()
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If
    End Sub
    Private Function GetCaptureOptions() As Integer
        Dim autoCal As Boolean
        Dim postNoise As Boolean
        Dim postContrast As Boolean
        Dim postReductionLevel As Integer

        Dim captureMode As Integer
        Dim autoCaptureOption As Integer
        Dim ResultValue As Integer

        ' The capture mode is read only to get the auto-capture option, which is shown in
        ' CBAutoCaptureOption.
        ResultValue = RS_SDK.RS_GetCaptureMode(m_DeviceHandle, captureMode, autoCaptureOption)

        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Return ResultValue
        End If

        CBAutoCaptureOption.SelectedIndex = autoCaptureOption


        'check ret value and report in the txtBoxMsg

        ResultValue = RS_SDK.RS_GetAutomaticCalibrate(m_DeviceHandle, autoCal)


        ' Each read stops at the first failure, so the controls after the failing read keep their
        ' earlier values.
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Return ResultValue
        End If
        CKBAutoCalibration.Checked = autoCal

        ' autoCal is reused here to hold the contrast-enhancement setting.
        ResultValue = RS_SDK.RS_GetAdvancedContrastEnhancement(m_DeviceHandle, autoCal)

        'check ret value and report in the txtBoxMsg

        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Return ResultValue
        End If

        CKBAdContrastEnhance.Checked = autoCal

        ResultValue = RS_SDK.RS_GetPostProcessingEx(m_DeviceHandle, postContrast, postNoise, postReductionLevel)

        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Return ResultValue
        End If

        CKBPostContrast.Checked = postContrast
        CKBPostNoise.Checked = postNoise
        ' The integer reduction level is converted to text by VB when it is assigned.
        TxtBoxReductionLevel.Text = postReductionLevel

        Return ResultValue
    End Function

    Private Sub btnReadCaptureOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCaptureOptions.Click
        Dim ResultValue As Integer

        ResultValue = GetCaptureOptions()
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Exit Sub
        End If

    End Sub

    '// SetCaptureOptions
    '// To set capture Options, please follow the following sequence exactly
    '// 1. RS_SetCaptureMode
    '// 2. RS_SetAutomaticCalibrate
    '// 3. RS_SetAdvancedContrastEnhancement
    '// 4. RS_SetPostProcessingEx

    Private Function SetCaptureOptions() As Integer

        Dim autoCal As Boolean
        Dim postNoise As Boolean
        Dim postContrast As Boolean
        Dim postReductionLevel As Integer

        Dim captureMode As Integer
        Dim autoCaptureOption As Integer

        Dim ResultValue As Integer

        ' The current mode is read back, so writing below changes only the auto-capture option and
        ' keeps the device's mode.
        ResultValue = RS_SDK.RS_GetCaptureMode(m_DeviceHandle, captureMode, autoCaptureOption)

        'Report error in the txtBoxMsg
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Return ResultValue
        End If

        autoCaptureOption = CBAutoCaptureOption.SelectedIndex

        ' This failure returns without a message; btnWriteCaptureOptions_Click reports it.
        ResultValue = RS_SDK.RS_SetCaptureMode(m_DeviceHandle, captureMode, autoCaptureOption, True)
        If ResultValue <> ERR_SUCCESS Then
            Return ResultValue
        End If

        autoCal = CKBAutoCalibration.Checked
        ResultValue = RS_SDK.RS_SetAutomaticCalibrate(m_DeviceHandle, autoCal)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Return ResultValue
        End If

        autoCal = CKBAdContrastEnhance.Checked
        ResultValue = RS_SDK.RS_SetAdvancedContrastEnhancement(m_DeviceHandle, autoCal)

        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Return ResultValue
        End If


        postContrast = CKBPostContrast.Checked
        postNoise = CKBPostNoise.Checked
        ' The reduction-level box must hold a whole number; else post-processing is not written.
        If Not Integer.TryParse(TxtBoxReductionLevel.Text, postReductionLevel) Then
            MessageBox.Show("Please set all the text boxes filled")
            ' ResultValue still holds the successful contrast result at this point, so the caller
            ' shows no SDK error after the message box.
            Return ResultValue
        End If
        ' This result is returned without a message here; the click handler reports any failure.
        ResultValue = RS_SDK.RS_SetPostProcessingEx(m_DeviceHandle, postContrast, postNoise, postReductionLevel)

        Return ResultValue
    End Function

    Private Sub btnWriteCaptureOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteCaptureOptions.Click
        Dim ResultValue As Integer
        ResultValue = SetCaptureOptions()

        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If
    End Sub

    Private Sub KeyCallbackInt(ByVal KeyCode As UInt32)
        ' Position 0 ignores keys, position 1 shows the key code, and position 2 answers with beep
        ' pattern 1 for key code 32 and pattern 2 for any other key.
        If Me.CBKeyCallBack.SelectedIndex = 1 Then
            ' JUST KEY Press
            Me.TextBoxKeyCallBack.Text = "Keycode read : " + CStr(KeyCode)

        ElseIf Me.CBKeyCallBack.SelectedIndex = 2 Then
            If KeyCode = 32 Then ' Yellow button
                RS_SDK.RS_Beep(m_DeviceHandle, 1)
            Else
                RS_SDK.RS_Beep(m_DeviceHandle, 2)
            End If
        End If
    End Sub

    Private Sub KeyCallback(ByVal nDeviceHandle As Integer, ByVal KeyCode As UInt32)
        ' The key code is marshalled to the UI thread; the device handle is not passed on.
        Me.Invoke(New RSKeypadCallbackInt(AddressOf KeyCallbackInt), KeyCode)
    End Sub

    Private Sub btnKeyActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKeyActivate.Click
        ' The delegate is stored in a field, so it stays reachable after it has been registered
        ' with the SDK.
        keyActivateCallback = New RS_SDK.RSKeypadCallback(AddressOf KeyCallback)
        Dim keypadMask As UInt32
        Dim keyActivateIdx As Integer = Me.CBKey.SelectedIndex
        ' The combo position selects the key mask sent to the device; for example, position 4
        ' sends mask 5. A position outside 0 to 8 leaves the mask at 0.
        Select Case keyActivateIdx
            Case 0
                keypadMask = 0
            Case 1
                keypadMask = 32
            Case 2
                keypadMask = 64
            Case 3
                keypadMask = 4
            Case 4
                keypadMask = 5
            Case 5
                keypadMask = 1
            Case 6
                keypadMask = 2
            Case 7
                keypadMask = 128
            Case 8
                keypadMask = 255
        End Select
        ' The mask is set before the callback is registered. If the mask fails, registration is
        ' skipped.
        Dim resVal As Integer = RS_SDK.RS_SetActiveKey(m_DeviceHandle, keypadMask)
        If resVal <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(resVal, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Return
        End If

        resVal = RS_SDK.RS_RegisterKeypadCallback(m_DeviceHandle, keyActivateCallback)
        If resVal <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(resVal, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Return
        End If
        Me.TxtBoxMSG.Text = "Keys are activated successfully"
    End Sub

    '// Image of the SDK as a bitmap

    ''' <summary>
    ''' Builds an 8-bit grey bitmap from SDK image data. Bitmap rows are padded to 4 bytes, so the
    ''' data is copied row by row at the bitmap's stride.
    ''' </summary>
    Private Function GrayBitmap(ByVal pImageData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer) As Bitmap
        ' Exactly width*height bytes are copied from the native buffer, with no padding.
        Dim imagedata(nWidth * nHeight - 1) As Byte
        Copy(pImageData, imagedata, 0, imagedata.Length)

        Dim bitmap1 As Bitmap = New Bitmap(nWidth, nHeight, PixelFormat.Format8bppIndexed)
        Dim bmData As BitmapData = bitmap1.LockBits(New Rectangle(0, 0, nWidth, nHeight), ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed)
        For i As Integer = 0 To nHeight - 1
            ' Row i is copied from offset i*nWidth to Scan0 plus i*Stride. For example, with width
            ' 803 and stride 804, row 2 goes from offset 1606 to offset 1608.
            Copy(imagedata, i * nWidth, IntPtr.Add(bmData.Scan0, i * bmData.Stride), nWidth)
        Next i
        bitmap1.UnlockBits(bmData)

        Dim colorPalette As System.Drawing.Imaging.ColorPalette = bitmap1.Palette
        For grayIndex As Integer = 0 To 255
            colorPalette.Entries(grayIndex) = Color.FromArgb(grayIndex, grayIndex, grayIndex)
        Next grayIndex
        bitmap1.Palette = colorPalette
        ' The caller owns the returned bitmap.
        Return bitmap1
    End Function

    '// Callback: Save

    Private Sub SaveImage(ByVal pImageData As IntPtr)
        ' The file dialog and the size fields are shared with the other save paths.
        fileDialog.Filter = "Bitmap files (*.bmp)|*.bmp"
        If fileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub

        ' The bitmap size comes from m_ImageWidth and m_ImageHeight, which the mode handler fills,
        ' not from the capture's own dimensions.
        GrayBitmap(pImageData, m_ImageWidth, m_ImageHeight).Save(fileDialog.FileName, ImageFormat.Bmp)
        Me.TxtBoxMSG.Text = "The image is saved to " + fileDialog.FileName
    End Sub

    '// Callback: Enlarge

    Private Sub ViewImage(ByVal pImageData As IntPtr)
        ' The enlarged view replaces the preview image with a full bitmap of the capture.
        Me.PBViewWindow.Image = GrayBitmap(pImageData, m_ImageWidth, m_ImageHeight)
    End Sub

    '// Callback: Segment
    '// Fills numOfSegments with the number of segments, FVSegments with their images (SDK-allocated)
    '// and the coordinates with the centre of each finger in the slap image.

    Private Sub SegmentationImage(ByVal pImageData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal nDeviceHandle As Integer, ByRef numOfSegments As Integer, ByVal FVSegments() As IntPtr, ByVal xCoordinate() As Integer, ByVal yCoordinate() As Integer)
        Dim ResultValue As Integer
        Dim i As Integer
        Dim missingFingers As Integer = 0

        ' Bits 0 to 3 mark the left little to index fingers missing, bits 4 to 7 the right ones. An
        ' indeterminate box does not belong to the slap, so only a checked one counts.
        For i = 0 To 3
            ' For example, checking left boxes 0 and 2 gives 1 + 4 = 5, and checking right box 1
            ' then adds 1 << 5 = 32, for a mask of 37.
            If Me.leftFingers.GetItemCheckState(i) = CheckState.Checked Then missingFingers = missingFingers Or (1 << i)
            If Me.rightFingers.GetItemCheckState(i) = CheckState.Checked Then missingFingers = missingFingers Or (1 << (i + 4))
        Next i

        ' A size of 0 asks for the SDK's default size, which it writes back for the save step.
        m_nCustomSegWidth = 0
        m_nCustomSegHeight = 0
        If Me.setSegmentSize.Checked Then
            ' Non-integer sizes end the method before segmentation. numOfSegments then keeps the
            ' caller's value, which is 0 for every caller shown, so SegmentationSaveImage does
            ' nothing.
            If Not Integer.TryParse(segWidth.Text, m_nCustomSegWidth) Or Not Integer.TryParse(segHeight.Text, m_nCustomSegHeight) Then
                MessageBox.Show("Please set all the text boxes filled")
                Exit Sub
            End If
        End If

        numOfSegments = 0
        ' m_slapType comes from the mode handler. The arrays passed in have four slots each, one
        ' per possible finger.
        ResultValue = RS_SDK.RS_SegmentImage(nDeviceHandle, pImageData, nWidth, nHeight, m_slapType, missingFingers, m_nCustomSegWidth, m_nCustomSegHeight, numOfSegments, FVSegments, xCoordinate, yCoordinate)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Exit Sub
        End If

        ' For two fingers the message reads like "2 finger(s) found at (120, 300) (400, 310)".
        Dim szMessage As String = CStr(numOfSegments) + " finger(s) found at"
        For i = 0 To numOfSegments - 1
            szMessage = szMessage + " (" + CStr(xCoordinate(i)) + ", " + CStr(yCoordinate(i)) + ")"
        Next i
        Me.TxtBoxMSG.Text = szMessage

        ' Only Segment & Save uses the segment images after this; it frees them itself.
        If Me.CBCaptureCallback.SelectedIndex = RS_SEGMENT Then
            For i = 0 To numOfSegments - 1
                RS_SDK.RS_FreeImageData(FVSegments(i))
            Next i
        End If
    End Sub

    '// Callback: Segment & Save
    '// One file name is asked for; segment i is written as name_i.bmp.

    Private Sub SegmentationSaveImage(ByVal pImageData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal numOfSegments As Integer, ByVal FVSegments() As IntPtr, ByVal xCoordinate() As Integer, ByVal yCoordinate() As Integer)
        Dim i As Integer
        ' With no segments there is nothing to save or to free.
        If numOfSegments = 0 Then Exit Sub

        fileDialog.Filter = "Bitmap files (*.bmp)|*.bmp"
        If fileDialog.ShowDialog() = DialogResult.OK Then
            ' Passing Nothing to ChangeExtension strips the extension, so a chosen "scan.bmp"
            ' becomes the base name "scan".
            Dim baseName As String = IO.Path.ChangeExtension(fileDialog.FileName, Nothing)
            For i = 0 To numOfSegments - 1
                ' Numbering starts at 1, so segment index 0 is written as scan_1.bmp. Each file
                ' uses the segment size held in m_nCustomSegWidth and m_nCustomSegHeight.
                GrayBitmap(FVSegments(i), m_nCustomSegWidth, m_nCustomSegHeight).Save(baseName + "_" + CStr(i + 1) + ".bmp", ImageFormat.Bmp)
            Next i
            Me.TxtBoxMSG.Text = CStr(numOfSegments) + " segment(s) are saved as " + baseName + "_N.bmp"
        End If

        ' The segment images are freed whether or not the dialog was accepted.
        For i = 0 To numOfSegments - 1
            RS_SDK.RS_FreeImageData(FVSegments(i))
        Next i
    End Sub

    '// Callback: Sequence Check
    '// While Sequence Check is chosen, each single- or two-finger flat capture is stored as a target.

    Private Sub SaveSeqCheckTargetProcess(ByVal pImageData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer)
        If Me.CBCaptureCallback.SelectedIndex <> RS_SEQCHECK Then Exit Sub
        ' Modes 2, 3, 18 and 19 are the one- and two-finger modes in the mode handler's slap
        ' table. The empty Case lets them through, and every other mode leaves.
        Select Case m_captureMode
            Case 2, 3, 18, 19
            Case Else
                Exit Sub
        End Select
        ' Capacity is the array's upper bound plus one. Once m_numOfTargets goes past that upper
        ' bound, the new image is refused.
        If m_numOfTargets > m_pSeqCheckTargetImages.GetUpperBound(0) Then
            Me.TxtBoxMSG.Text = "No more targets can be stored"
            Exit Sub
        End If

        ' The image is copied into a managed array, because its native buffer is freed after the
        ' dispatch.
        Dim targetImage(nWidth * nHeight - 1) As Byte
        Copy(pImageData, targetImage, 0, targetImage.Length)
        m_pSeqCheckTargetImages(m_numOfTargets) = targetImage
        m_nSeqCheckTargetWidths(m_numOfTargets) = nWidth
        m_nSeqCheckTargetHeights(m_numOfTargets) = nHeight
        m_nSeqCheckTargetSlapTypes(m_numOfTargets) = m_slapType
        m_numOfTargets = m_numOfTargets + 1
        m_numOfTargetFingers = m_numOfTargetFingers + m_fingerCount

        ' The list item is added checked, and its position equals the target slot, which
        ' SequenceCheckProcess relies on when it reads the check state.
        Me.SeqCheckListBox.Items.Add("Target " + CStr(m_numOfTargets) + " (" + CStr(m_fingerCount) + " finger)", True)
        Me.TxtBoxMSG.Text = "Target " + CStr(m_numOfTargets) + " is stored, " + CStr(m_numOfTargetFingers) + " target finger(s) in all"
    End Sub

    ''' <summary>
    ''' Checks a four-finger slap against the checked targets. Other captures are the targets
    ''' themselves and are not checked.
    ''' </summary>
    Private Sub SequenceCheckProcess(ByVal pImageData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer)
        Dim ResultValue As Integer
        If m_captureMode <> 4 And m_captureMode <> 5 Then Exit Sub

        ' The checked target images are concatenated into one byte list, and the width and height
        ' lists give each image's length. For example, targets of 100x200 and 150x200 give 50000
        ' bytes, the first 20000 belonging to the first target.
        Dim targetImages As New List(Of Byte)
        Dim targetWidths As New List(Of Integer)
        Dim targetHeights As New List(Of Integer)
        Dim targetSlapTypes As New List(Of Integer)
        For i As Integer = 0 To m_numOfTargets - 1
            If Me.SeqCheckListBox.GetItemChecked(i) Then
                targetImages.AddRange(m_pSeqCheckTargetImages(i))
                targetWidths.Add(m_nSeqCheckTargetWidths(i))
                targetHeights.Add(m_nSeqCheckTargetHeights(i))
                targetSlapTypes.Add(m_nSeqCheckTargetSlapTypes(i))
            End If
        Next i

        ' The target count is the number of checked targets. With none checked, empty arrays and a
        ' count of 0 are passed.
        ResultValue = RS_SDK.RS_SequenceCheck(m_DeviceHandle, pImageData, nWidth, nHeight, m_slapType, targetWidths.Count, targetImages.ToArray(), targetWidths.ToArray(), targetHeights.ToArray(), targetSlapTypes.ToArray())
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        Else
            Me.TxtBoxMSG.Text = "The sequence matches the " + CStr(targetWidths.Count) + " checked target(s)"
        End If
    End Sub

    Private Sub CBCaptureCallback_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBCaptureCallback.SelectedIndexChanged
        ' Choosing Sequence Check starts a new check with no targets stored.
        If Me.CBCaptureCallback.SelectedIndex <> RS_SEQCHECK Then Exit Sub
        ' Resetting the count reuses the storage slots from the start; the old images are
        ' overwritten as new targets are stored.
        m_numOfTargets = 0
        m_numOfTargetFingers = 0
        Me.SeqCheckListBox.Items.Clear()
    End Sub

    '// Take Auto
    '// The SDK call blocks until a finger is detected or the wait runs out, so it runs on
    '// autoCaptureThread and the result is handled on the UI thread.

    Private Sub btnTakeAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTakeAuto.Click
        ' As in BtnCapture_Click, the selected mode is applied again before capturing.
        CBCaptureMode_SelectedIndexChanged(Nothing, Nothing)
        If Not m_bCaptureModeSelected Then
            TxtBoxMSG.Text = "Capture mode isn't selected successfully"
            Exit Sub
        End If
        TxtBoxMSG.Text = "Place fingers on the sensor"

        ' Every capture button stays disabled while the worker runs; AfterAutoCapture enables them
        ' again.
        Me.BtnCapture.Enabled = False
        Me.BtnStopCapture.Enabled = False
        Me.BtnManualCapture.Enabled = False
        Me.btnTakeAuto.Enabled = False
        autoCaptureThread = New System.Threading.Thread(AddressOf AutoCaptureProcess)
        ' Because it is a background thread, a pending wait does not keep the process alive after
        ' the form closes.
        autoCaptureThread.IsBackground = True
        autoCaptureThread.Start()
    End Sub

    Private Sub AutoCaptureProcess()
        Dim ResultValue As Integer
        ' The image pointer and size are written into form fields, because a thread procedure
        ' cannot return them; AfterAutoCapture reads them after the Invoke.
        ResultValue = RS_SDK.RS_TakeImageWithAutoDetect(m_DeviceHandle, 5000, autoCapturedImageData, autoCapturedImageWidth, autoCapturedImageHeight)
        ' Invoke runs AfterAutoCapture on the UI thread and blocks this worker until it finishes.
        Me.Invoke(New afterAutoCaptureCallback(AddressOf AfterAutoCapture), ResultValue)
    End Sub

    Private Sub AfterAutoCapture(ByVal captureResult As Integer)
        Dim FVSegments(3) As IntPtr
        Dim xCoordinate(3) As Integer
        Dim yCoordinate(3) As Integer
        Dim numOfSegments As Integer

        ' Code 134 is handled like success, as in the other two capture paths.
        If captureResult = ERR_SUCCESS Or captureResult = 134 Then
            Me.TxtBoxMSG.Text = "An image is captured successfully"
            SaveSeqCheckTargetProcess(autoCapturedImageData, autoCapturedImageWidth, autoCapturedImageHeight)
            Select Case Me.CBCaptureCallback.SelectedIndex
                Case RS_SAVE
                    SaveImage(autoCapturedImageData)
                Case RS_ENLARGE
                    ViewImage(autoCapturedImageData)
                Case RS_SEGMENT, RS_SEGMENTSAVE
                    SegmentationImage(autoCapturedImageData, autoCapturedImageWidth, autoCapturedImageHeight, m_DeviceHandle, numOfSegments, FVSegments, xCoordinate, yCoordinate)
                    If Me.CBCaptureCallback.SelectedIndex = RS_SEGMENTSAVE Then
                        SegmentationSaveImage(autoCapturedImageData, autoCapturedImageWidth, autoCapturedImageHeight, numOfSegments, FVSegments, xCoordinate, yCoordinate)
                    End If
                Case RS_SEQCHECK
                    SequenceCheckProcess(autoCapturedImageData, autoCapturedImageWidth, autoCapturedImageHeight)
            End Select
            ' The image is freed once the chosen action has used it.
            RS_SDK.RS_FreeImageData(autoCapturedImageData)
        Else
            Dim ErrorString As String = ""
            RS_GetErrString(captureResult, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If

        ' The buttons return to their ready state after both success and failure.
        Me.BtnCapture.Enabled = True
        Me.BtnStopCapture.Enabled = False
        Me.BtnManualCapture.Enabled = False
        Me.btnTakeAuto.Enabled = True
    End Sub

    '// LFD Option: OFF is level 0, Level 1 to 6 are 1 to 6

    Private Sub ReadLFDLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadLFDLevel.Click
        Dim level As Integer
        Dim ResultValue As Integer = RS_SDK.RS_GetLFDLevel(m_DeviceHandle, level)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Exit Sub
        End If
        ' The level read from the device is used directly as the combo position.
        SelectLFDLevel.SelectedIndex = level
    End Sub

    Private Sub WriteLFDLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteLFDLevel.Click
        ' The selected combo position is written as the level.
        Dim ResultValue As Integer = RS_SDK.RS_SetLFDLevel(m_DeviceHandle, SelectLFDLevel.SelectedIndex)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If
    End Sub

    '// Calibrate

    Private Sub Calibration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Calibration.Click
        ' Success is shown only when calibration reports no error.
        Dim ResultValue As Integer = RS_SDK.RS_Calibrate(m_DeviceHandle)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Exit Sub
        End If
        Me.TxtBoxMSG.Text = "The device is calibrated"
    End Sub

    '// Self Test: Illumination is test 0, Dirt is test 1

    Private Sub SelfTests_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelfTests.Click
        ' The combo position is the test number; the pass message uses the combo's own text.
        Dim ResultValue As Integer = RS_SDK.RS_SelfTest(m_DeviceHandle, SelfTestType.SelectedIndex)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Exit Sub
        End If
        Me.TxtBoxMSG.Text = "The " + SelfTestType.Text + " self test is passed"
    End Sub

    '// Read Key

    Private Sub btnReadKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadKey.Click
        Dim keyStatus As UInt32
        Dim ResultValue As Integer = RS_SDK.RS_GetKeyStatus(m_DeviceHandle, keyStatus)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
            Exit Sub
        End If
        ' The key status is shown as a plain number.
        Me.TextBoxKeyStatus.Text = CStr(keyStatus)
    End Sub

    '// Beep: None, Beep1 and Beep2 are patterns 0 to 2

    Private Sub btnEmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmit.Click
        ' The combo position is sent as the beep pattern.
        Dim ResultValue As Integer = RS_SDK.RS_Beep(m_DeviceHandle, CBBeep.SelectedIndex)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If
    End Sub

    '// LEDs: the On and Off buttons of a group share one handler

    Private Sub btnModeLED_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModeLEDOn.Click, btnModeLEDOff.Click
        ' Both buttons share this handler; "sender Is btnModeLEDOn" gives True for On and False
        ' for Off.
        Dim ResultValue As Integer = RS_SDK.RS_SetModeLED(m_DeviceHandle, CBModeLED.SelectedIndex, sender Is btnModeLEDOn)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If
    End Sub

    Private Sub btnFingerLED_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFingerLEDOn.Click, btnFingerLEDOff.Click
        ' Both the LED index and the colour are sent as raw combo positions.
        Dim ResultValue As Integer = RS_SDK.RS_SetFingerLED(m_DeviceHandle, CBFingerLEDIdx.SelectedIndex, CBFingerLEDColor.SelectedIndex, sender Is btnFingerLEDOn)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If
    End Sub

    Private Sub btnStatusLED_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatusLEDOn.Click, btnStatusLEDOff.Click
        ' This uses the same On/Off test as the other LED handlers.
        Dim ResultValue As Integer = RS_SDK.RS_SetStatusLED(m_DeviceHandle, CBStatusLED.SelectedIndex, sender Is btnStatusLEDOn)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If
    End Sub

    '// Wave: the chosen file's data is played on the device

    Private Sub btnIOPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIOPlay.Click
        OpenFileDialog1.Filter = "Wave files (*.wav)|*.wav"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        ' The whole file is read and sent together with its length, without any parsing of the
        ' file.
        Dim waveData() As Byte = IO.File.ReadAllBytes(OpenFileDialog1.FileName)
        Dim ResultValue As Integer = RS_SDK.RS_PlayWave(m_DeviceHandle, waveData, waveData.Length)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If
    End Sub

    '// LCD

    Private Sub btnIOResetLCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIOResetLCD.Click
        ' Like the other device buttons, this uses m_DeviceHandle, so it needs an initialised
        ' device.
        Dim ResultValue As Integer = RS_SDK.RS_ResetLCD(m_DeviceHandle)
        If ResultValue <> ERR_SUCCESS Then
            Dim ErrorString As String = ""
            RS_GetErrString(ResultValue, ErrorString)
            Me.TxtBoxMSG.Text = ErrorString
        End If
    End Sub

End Class
