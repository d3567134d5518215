Imports System.Runtime.InteropServices

''' <summary>
''' The program's link to the scanner SDK: its constants, structures, callback types and one
''' declaration per SDK function the program calls. Under Mono the library is libRS_SDK.so beside
''' the program (here the stand-in built from stubs/RS_SDK.c).
''' </summary>
Public Module RS_SDK
    ''' <summary>
    ''' Every declaration below names the library through this one constant, so changing it
    ''' retargets all of them at once.
    ''' </summary>
    Private Const SDK As String = "RS_SDK"

    ''' <summary>
    ''' Every SDK function here returns an Integer status, and only this value means the call
    ''' worked.
    ''' </summary>
    Public Const ERR_SUCCESS As Integer = 0

    ''' <summary>
    ''' Sequential layout keeps the fields in declared order so the managed structure lines up with
    ''' the native one. Each ByValArray is stored inline, so the native size is 32+32+16+16 = 96
    ''' bytes. The marshaller copies these bytes as they are, with no character conversion, so
    ''' callers decode the text themselves.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RSDeviceInfo
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=32)> Public productName() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=32)> Public deviceID() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Public firmwareVersion() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Public hardwareVersion() As Byte
    End Structure

    ''' <summary>
    ''' Both byte arrays sit inline, giving 16+16 = 32 bytes natively. Like the device info, the
    ''' text comes back as raw bytes for the caller to decode.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RSSDKInfo
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Public version() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Public buildDate() As Byte
    End Structure

    ''' <summary>
    ''' The layout has four 4-byte integers (16 bytes). It holds edges, not a width and height.
    ''' GetClientRect below fills it, and RS_SetViewWindow2 takes it by value.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure

    ''' <summary>
    ''' The layout is two 4-byte integers, 8 bytes natively. Every overlay structure embeds it
    ''' directly rather than through a pointer.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RSPoint
        Public x As Integer
        Public y As Integer
    End Structure

    ''' <summary>
    ''' Natively the structure is 8 (pos) + 4 + 4 + 4 + 128 + 32 = 180 bytes. It has only 4-byte
    ''' fields plus byte arrays, so no padding is inserted.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RSOverlayText
        Public pos As RSPoint
        Public alignment As Integer
        Public color As UInteger
        Public fontSize As Integer
        ''' <summary>
        ''' The text is a fixed 128-byte buffer, not a String. Callers encode it into bytes
        ''' themselves, and whatever they store here is what the SDK receives.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=128)> Public text() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=32)> Public fontName() As Byte
    End Structure

    ''' <summary>
    ''' The native size is 8 + 4 + 4 + 4 + 4 = 24 bytes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RSOverlayCross
        Public centerPos As RSPoint
        Public rangeX As Integer
        Public rangeY As Integer
        Public width As Integer
        Public color As UInteger
    End Structure

    ''' <summary>
    ''' The native size is 8 + 8 + 4 + 4 = 24 bytes, with both end points stored inline.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RSOverlayLine
        Public startPos As RSPoint
        Public endPos As RSPoint
        Public width As Integer
        Public color As UInteger
    End Structure

    ''' <summary>
    ''' The four corners are stored inline, so the native size is 4 × 8 + 4 + 4 = 40 bytes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RSOverlayQuadrangle
        ''' <summary>
        ''' SizeConst 4 fixes this at four points. The array is filled with the four corners before
        ''' the structure is passed to RS_AddOverlayQuadrangle.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public pos() As RSPoint
        Public width As Integer
        Public color As UInteger
    End Structure

    ''' <summary>
    ''' The SDK calls back through a native function pointer made from this delegate. The managed
    ''' delegate instance must stay referenced for as long as the SDK may call it, or the garbage
    ''' collector can reclaim it. The image arrives as an unmanaged pointer, not an array, so its
    ''' bytes are read with Marshal.Copy.
    ''' </summary>
    Public Delegate Sub RSRawCaptureCallback(ByVal nDeviceHandle As Integer, ByVal nErrorCode As Integer, ByVal pbyImgData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer)
    ''' <summary>
    ''' This callback takes the same arguments as the raw capture callback plus a quality and a
    ''' status value. The status integer can be turned into text with RS_GetCaptureStatusStringChar.
    ''' The same keep-alive rule applies to the delegate.
    ''' </summary>
    Public Delegate Sub RSAdvPreviewCallback(ByVal nDeviceHandle As Integer, ByVal nErrorCode As Integer, ByVal pbyImgData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal nQuality As Integer, ByVal nStatus As Integer)
    ''' <summary>
    ''' This delegate must also stay referenced while it is registered. The key code arrives as an
    ''' unsigned 32-bit value, the same width as the key mask passed to RS_SetActiveKey.
    ''' </summary>
    Public Delegate Sub RSKeypadCallback(ByVal nDeviceHandle As Integer, ByVal keyCode As UInt32)

    ' SDK and devices
    <DllImport(SDK)> Public Function RS_InitSDK(ByVal configPath As String, ByVal initOption As Integer, ByRef numOfDevice As Integer) As Integer
    End Function
    ''' <summary>
    ''' The handle written into deviceHandle is the value that every per-device function below takes
    ''' as its first argument.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_InitDevice(ByVal deviceIndex As Integer, ByRef deviceHandle As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_ExitDevice(ByVal deviceHandle As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_ExitAllDevices() As Integer
    End Function
    ''' <summary>
    ''' The structure is passed by reference, so the SDK writes straight into the caller's
    ''' RSDeviceInfo. The marshaller creates its inline arrays on the way back.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_GetDeviceInfo(ByVal deviceHandle As Integer, ByRef deviceInfo As RSDeviceInfo) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_GetSDKInfo(ByRef sdkInfo As RSSDKInfo) As Integer
    End Function
    ''' <summary>
    ''' The caller allocates the byte array, and the native side fills it. No buffer length is
    ''' passed, so the array must be large enough before the call. The text comes back as raw bytes
    ''' for the caller to decode.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_GetErrStringChar(ByVal errorCode As Integer, <Out()> ByVal errorString() As Byte) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_GetCaptureStatusStringChar(ByVal statusCode As Integer, <Out()> ByVal statusString() As Byte) As Integer
    End Function

    ' Capture
    <DllImport(SDK)> Public Function RS_SetCaptureMode(ByVal deviceHandle As Integer, ByVal captureMode As Integer, ByVal captureOption As Integer, ByVal applyNow As Boolean) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_SetCaptureModeWithDir(ByVal deviceHandle As Integer, ByVal captureMode As Integer, ByVal captureDir As Integer, ByVal captureOption As Integer, ByVal applyNow As Boolean) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_SetManualCaptureMode(ByVal deviceHandle As Integer, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal captureOption As Integer, ByVal applyNow As Boolean) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_GetCaptureMode(ByVal deviceHandle As Integer, ByRef captureMode As Integer, ByRef captureOption As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_GetImageSize(ByVal deviceHandle As Integer, ByRef width As Integer, ByRef height As Integer) As Integer
    End Function
    ''' <summary>
    ''' Both this call and RS_RegisterCaptureDataCallback take the same delegate type. They differ
    ''' only in which stream of images the SDK delivers to it.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_RegisterPreviewCallback(ByVal deviceHandle As Integer, ByVal callback As RSRawCaptureCallback) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_RegisterAdvPreviewCallback(ByVal deviceHandle As Integer, ByVal callback As RSAdvPreviewCallback) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_RegisterCaptureDataCallback(ByVal deviceHandle As Integer, ByVal callback As RSRawCaptureCallback) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_StartCapture(ByVal deviceHandle As Integer, ByVal autoCapture As Boolean, ByVal timeout As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_AbortCapture(ByVal deviceHandle As Integer) As Integer
    End Function
    ''' <summary>
    ''' The image is returned as a pointer written into imageData, along with its width and height.
    ''' RS_FreeImageData takes a pointer of this same type.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_TakeCurrentImageData(ByVal deviceHandle As Integer, ByVal timeout As Integer, ByRef imageData As IntPtr, ByRef width As Integer, ByRef height As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_TakeImageWithAutoDetect(ByVal deviceHandle As Integer, ByVal timeout As Integer, ByRef imageData As IntPtr, ByRef width As Integer, ByRef height As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_FreeImageData(ByVal imageData As IntPtr) As Integer
    End Function

    ' Image processing
    <DllImport(SDK)> Public Function RS_SetMinimumFinger(ByVal deviceHandle As Integer, ByVal minimumFinger As Integer) As Integer
    End Function
    ''' <summary>
    ''' The caller allocates segmentImages, xCoordinates and yCoordinates, and the SDK fills them in
    ''' place. Their lengths are not passed, so they must be sized in advance. segmentImages
    ''' receives pointers, not pixel bytes. numOfSegments, segmentWidth and segmentHeight come back
    ''' by reference.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_SegmentImage(ByVal deviceHandle As Integer, ByVal imageData As IntPtr, ByVal width As Integer, ByVal height As Integer, ByVal slapType As Integer, ByVal missingFingers As Integer, ByRef segmentWidth As Integer, ByRef segmentHeight As Integer, ByRef numOfSegments As Integer, <Out()> ByVal segmentImages() As IntPtr, <Out()> ByVal xCoordinates() As Integer, <Out()> ByVal yCoordinates() As Integer) As Integer
    End Function
    ''' <summary>
    ''' All target images go in one byte array rather than one pointer each. Their widths, heights
    ''' and slap types travel in three parallel Integer arrays, with numOfTargets giving the count.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_SequenceCheck(ByVal deviceHandle As Integer, ByVal imageData As IntPtr, ByVal width As Integer, ByVal height As Integer, ByVal slapType As Integer, ByVal numOfTargets As Integer, ByVal targetImages() As Byte, ByVal targetWidths() As Integer, ByVal targetHeights() As Integer, ByVal targetSlapTypes() As Integer) As Integer
    End Function

    ' Options
    <DllImport(SDK)> Public Function RS_GetRollFingerOption(ByVal deviceHandle As Integer, ByRef direction As Integer, ByRef timeout As Integer, ByRef profile As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_SetRollFingerOption(ByVal deviceHandle As Integer, ByVal direction As Integer, ByVal timeout As Integer, ByVal profile As Integer) As Integer
    End Function
    ''' <summary>
    ''' By default a ByRef Boolean is marshalled as a 4-byte native BOOL, so any nonzero value
    ''' written back reads as True.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_GetAutomaticCalibrate(ByVal deviceHandle As Integer, ByRef autoCalibrate As Boolean) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_SetAutomaticCalibrate(ByVal deviceHandle As Integer, ByVal autoCalibrate As Boolean) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_GetAdvancedContrastEnhancement(ByVal deviceHandle As Integer, ByRef enhance As Boolean) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_SetAdvancedContrastEnhancement(ByVal deviceHandle As Integer, ByVal enhance As Boolean) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_GetPostProcessingEx(ByVal deviceHandle As Integer, ByRef contrast As Boolean, ByRef noise As Boolean, ByRef reductionLevel As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_SetPostProcessingEx(ByVal deviceHandle As Integer, ByVal contrast As Boolean, ByVal noise As Boolean, ByVal reductionLevel As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_GetLFDLevel(ByVal deviceHandle As Integer, ByRef level As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_SetLFDLevel(ByVal deviceHandle As Integer, ByVal level As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_Calibrate(ByVal deviceHandle As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_SelfTest(ByVal deviceHandle As Integer, ByVal testType As Integer) As Integer
    End Function

    ' View window and overlays
    <DllImport(SDK)> Public Function RS_SetViewWindow2(ByVal deviceHandle As Integer, ByVal windowHandle As IntPtr, ByVal drawRect As RECT, ByVal autoContrast As Boolean) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_StopViewWindow(ByVal deviceHandle As Integer) As Integer
    End Function
    ''' <summary>
    ''' The SDK returns an overlay handle through overlayHandle. RS_ShowOverlay later takes that
    ''' handle alone, without the device handle. The add functions for cross, line and quadrangle
    ''' overlays follow the same pattern.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_AddOverlayText(ByVal deviceHandle As Integer, ByRef overlay As RSOverlayText, ByRef overlayHandle As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_AddOverlayCross(ByVal deviceHandle As Integer, ByRef overlay As RSOverlayCross, ByRef overlayHandle As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_AddOverlayLine(ByVal deviceHandle As Integer, ByRef overlay As RSOverlayLine, ByRef overlayHandle As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_AddOverlayQuadrangle(ByVal deviceHandle As Integer, ByRef overlay As RSOverlayQuadrangle, ByRef overlayHandle As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_ShowOverlay(ByVal overlayHandle As Integer, ByVal show As Boolean) As Integer
    End Function
    ''' <summary>
    ''' This function and RS_RemoveAllOverlay work per device, so they affect every overlay added
    ''' with that device handle.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_ShowAllOverlay(ByVal deviceHandle As Integer, ByVal show As Boolean) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_RemoveAllOverlay(ByVal deviceHandle As Integer) As Integer
    End Function

    ' Keys, LEDs, sound and display
    <DllImport(SDK)> Public Function RS_SetActiveKey(ByVal deviceHandle As Integer, ByVal keyMask As UInt32) As Integer
    End Function
    ''' <summary>
    ''' The keypad delegate has to stay referenced while it is registered, like the capture
    ''' callbacks. Keys are presumably enabled through the mask given to RS_SetActiveKey.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_RegisterKeypadCallback(ByVal deviceHandle As Integer, ByVal callback As RSKeypadCallback) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_GetKeyStatus(ByVal deviceHandle As Integer, ByRef keyStatus As UInt32) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_Beep(ByVal deviceHandle As Integer, ByVal beepPattern As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_SetModeLED(ByVal deviceHandle As Integer, ByVal ledIndex As Integer, ByVal ledOn As Boolean) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_SetFingerLED(ByVal deviceHandle As Integer, ByVal fingerIndex As Integer, ByVal color As Integer, ByVal ledOn As Boolean) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_SetStatusLED(ByVal deviceHandle As Integer, ByVal color As Integer, ByVal ledOn As Boolean) As Integer
    End Function
    ''' <summary>
    ''' The array is passed as a pointer to its first element, so dataSize carries the length
    ''' separately and should match the number of bytes the array holds.
    ''' </summary>
    <DllImport(SDK)> Public Function RS_PlayWave(ByVal deviceHandle As Integer, ByVal waveData() As Byte, ByVal dataSize As Integer) As Integer
    End Function
    <DllImport(SDK)> Public Function RS_ResetLCD(ByVal deviceHandle As Integer) As Integer
    End Function

    ' user32 and kernel32 are not there under Mono: these two do the same work in managed code.
    Public Function GetClientRect(ByVal hWnd As IntPtr, ByRef rect As RECT) As Integer
        ' Control.FromHandle returns Nothing when the handle does not belong to a control in this
        ' process, and that would throw here. ClientRectangle always starts at 0,0, so a 640×480
        ' client area yields left 0, top 0, right 640, bottom 480.
        Dim area As Rectangle = Control.FromHandle(hWnd).ClientRectangle
        rect.left = area.Left
        rect.top = area.Top
        rect.right = area.Right
        rect.bottom = area.Bottom
        ' The function returns nonzero, matching the Win32 success convention. There is no failure
        ' path, so it never returns 0.
        Return 1
    End Function

    ''' <summary>
    ''' Thread.Sleep blocks the calling thread. Called on the UI thread, it stops the form from
    ''' repainting or handling input for the whole delay.
    ''' </summary>
    Public Sub Sleep(ByVal milliseconds As Integer)
        Threading.Thread.Sleep(milliseconds)
    End Sub
End Module
