Imports System.Drawing
Imports System.IO

''' <summary>Capture modes, Start/Stop/Take Manual/Take Auto and each capture callback.</summary>
Public Class CaptureTests
    Inherits FormTest

    ''' <summary>
    ''' These are indexes into CBCaptureMode's list. The tests expect index 2 to give a 400 x 500
    ''' image, index 4 to give 1600 x 1500, and index 0 to turn capture off.
    ''' </summary>
    Private Const FLAT_SINGLE As Integer = 2, FLAT_TWO As Integer = 3, FLAT_FOUR_LEFT As Integer = 4
    Private Const FLAT_FOUR_RIGHT As Integer = 5, CUSTOM As Integer = 14
    ''' <summary>
    ''' These are indexes into CBCaptureCallback, a separate list from the modes, so ENLARGE and
    ''' FLAT_SINGLE can share the value 2. Index 1 is used directly for the save callback, and index
    ''' 0 is used to leave Sequence Check.
    ''' </summary>
    Private Const ENLARGE As Integer = 2, SEGMENT As Integer = 3, SEGMENT_SAVE As Integer = 4, SEQUENCE_CHECK As Integer = 5

    ''' <summary>
    ''' The base constructor has already shown the window, so every test in this class starts with
    ''' the SDK and device initialised.
    ''' </summary>
    Public Sub New()
        OpenDevice()
    End Sub

    ''' <summary>Start with Auto in the mode and waits until the capture has ended.</summary>
    Private Sub Capture(ByVal mode As Integer)
        ' The mode has to be set before the click because choosing it is what enables BtnCapture.
        ' With Auto checked, the capture ends on its own once a finger is found. BtnCapture
        ' turning enabled again is the only sign of that end, and WaitFor pumps messages for up to
        ' its default 5000 ms while watching for it.
        form.CBCaptureMode.SelectedIndex = mode
        form.CBAutoCapture.Checked = True
        form.BtnCapture.PerformClick()
        Assert.True(WaitFor(Function() form.BtnCapture.Enabled))
    End Sub

    ''' <summary>
    ''' Take Auto needs no Start. While it runs, Start stays disabled, which is checked straight
    ''' after the click. The 8000 ms wait is longer than the default because a Take Auto on an empty
    ''' sensor has to run into its own timeout before btnTakeAuto comes back.
    ''' </summary>
    Private Sub TakeAuto(ByVal mode As Integer)
        form.CBCaptureMode.SelectedIndex = mode
        form.btnTakeAuto.PerformClick()
        Assert.False(form.BtnCapture.Enabled)
        Assert.True(WaitFor(Function() form.btnTakeAuto.Enabled, 8000))
    End Sub

    <Fact>
    Public Sub ChoosingAModeShowsItsImageSize()
        ' Each mode change rewrites TxtBoxImageInfo with that mode's image size and enables both
        ' capture buttons.
        form.CBCaptureMode.SelectedIndex = FLAT_SINGLE
        Assert.Equal("400 x 500", form.TxtBoxImageInfo.Text)
        Assert.True(form.BtnCapture.Enabled And form.btnTakeAuto.Enabled)
        form.CBCaptureMode.SelectedIndex = FLAT_FOUR_LEFT
        Assert.Equal("1600 x 1500", form.TxtBoxImageInfo.Text)
        ' Index 0 disables capture: both buttons go off and the message box says so.
        form.CBCaptureMode.SelectedIndex = 0
        Assert.Equal("Capture is disabled", Message)
        Assert.False(form.BtnCapture.Enabled Or form.btnTakeAuto.Enabled)
    End Sub

    <Fact>
    Public Sub CustomModeCapturesTheAreaOfTheSensor()
        ' Each pixel is (x + y) Mod 256. The crop at (100, 600) should read (700) Mod 256 = 188 at
        ' its origin, and (10, 20) inside it should read 730 Mod 256 = 218. Matching both values
        ' checks the crop's offset and its orientation. The area 100 + 300 by 600 + 400 lies
        ' inside the 1600 x 1500 image.
        Platen(1600, 1500, Function(x, y) (x + y) Mod 256)
        form.customCaptX.Text = "100" : form.customCaptY.Text = "600"
        form.customCaptW.Text = "300" : form.customCaptH.Text = "400"
        ' The tests choose ENLARGE whenever they read the captured image back from PBViewWindow.
        form.CBCaptureCallback.SelectedIndex = ENLARGE
        TakeAuto(CUSTOM)
        Assert.Equal("300 x 400", form.TxtBoxImageInfo.Text)
        Dim image As Bitmap = CType(form.PBViewWindow.Image, Bitmap)
        Assert.Equal(New Size(300, 400), image.Size)
        Assert.Equal((100 + 600) Mod 256, image.GetPixel(0, 0).R)
        Assert.Equal((110 + 620) Mod 256, image.GetPixel(10, 20).R)
    End Sub

    <Fact>
    Public Sub CustomModeWithAnEmptyBoxAsksForEveryBox()
        ' Answer is armed before the selection because the message box is modal, so the
        ' SelectedIndex assignment does not return until the timer clicks OK.
        form.customCaptW.Text = ""
        Answer("OK")
        form.CBCaptureMode.SelectedIndex = CUSTOM
        Assert.Equal({"Please set all the text boxes filled"}, dialogs)
        Assert.False(form.BtnCapture.Enabled)

        ' "3OO" is not a number, so it is refused like the empty box. The mode goes to 0 first so
        ' that choosing CUSTOM again is a real change and runs the check once more.
        form.customCaptW.Text = "3OO"
        form.CBCaptureMode.SelectedIndex = 0
        Answer("OK")
        form.CBCaptureMode.SelectedIndex = CUSTOM
        ' dialogs keeps every answered box, so after two refusals it holds the same text twice.
        Assert.Equal(Enumerable.Repeat("Please set all the text boxes filled", 2), dialogs)
        Assert.False(form.BtnCapture.Enabled)
    End Sub

    <Fact>
    Public Sub StartWithAutoCapturesOnceTheFingerLands()
        form.CBCaptureCallback.SelectedIndex = ENLARGE
        ' With Auto no Take Manual click is needed, and once the capture ends there is nothing
        ' left to stop.
        Capture(FLAT_SINGLE)
        Assert.Equal("An image is captured successfully", Message)
        Assert.Equal(New Size(400, 500), form.PBViewWindow.Image.Size)
        Assert.False(form.BtnStopCapture.Enabled)
    End Sub

    <Fact>
    Public Sub StartWithoutAutoThenTakeManualOrStop()
        form.CBCaptureCallback.SelectedIndex = ENLARGE
        form.CBCaptureMode.SelectedIndex = FLAT_SINGLE
        ' Without Auto, Start begins a capture and enables Take Manual, and the image is taken
        ' only when that button is clicked.
        form.BtnCapture.PerformClick()
        Assert.True(form.BtnManualCapture.Enabled)
        ' A condition that is never true makes WaitFor a plain 500 ms message pump, giving the
        ' device time before the manual capture.
        WaitFor(Function() False, 500)
        form.BtnManualCapture.PerformClick()
        Assert.Equal("An image is captured successfully", Message)
        Assert.Equal(New Size(400, 500), form.PBViewWindow.Image.Size)
        Assert.True(form.BtnCapture.Enabled And Not form.BtnManualCapture.Enabled)

        ' Start followed by Stop ends a capture without an image, after which the library's
        ' take-current-image call is expected to return a nonzero code.
        form.BtnCapture.PerformClick()
        form.BtnStopCapture.PerformClick()
        Assert.True(form.BtnCapture.Enabled And Not form.BtnStopCapture.Enabled)
        Dim data As IntPtr, width, height As Integer
        Assert.NotEqual(0, RealScanUIVBDNet.RS_SDK.RS_TakeCurrentImageData(0, 100, data, width, height))
    End Sub

    <Fact>
    Public Sub TakeAutoSavesTheImageUnlessCancelled()
        ' The upper half (y < 250) is a ramp x * 255 \ 399 across the 400 columns, and the lower
        ' half is black. Column 399 gives 255, column 200 gives 51000 \ 399 = 127, and row 400
        ' gives 0.
        Platen(400, 500, Function(x, y) If(y < 250, x * 255 \ 399, 0))
        ' Callback index 1 asks for a file through form.fileDialog, whose name is preset so that
        ' the Save click only confirms it.
        form.CBCaptureCallback.SelectedIndex = 1
        Dim file As String = NewFile("take.bmp")
        form.fileDialog.FileName = file
        Answer("Save")
        TakeAuto(FLAT_SINGLE)
        Assert.Equal("The image is saved to " + file, Message)
        Using saved As New Bitmap(file)
            Assert.Equal(New Size(400, 500), saved.Size)
            Assert.Equal(255, saved.GetPixel(399, 0).R)
            Assert.Equal(127, saved.GetPixel(200, 10).R)
            Assert.Equal(0, saved.GetPixel(200, 400).R)
        End Using

        ' A fresh path is needed, because the first file would otherwise exist and spoil the check
        ' that Cancel writes nothing.
        file = NewFile("cancelled.bmp")
        form.fileDialog.FileName = file
        Answer("Cancel")
        TakeAuto(FLAT_SINGLE)
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub TakeAutoOnAnEmptySensorTimesOut()
        ' An all-white image has no dark ridges, so no finger is found and Take Auto runs until
        ' its timeout.
        Platen(10, 10, Function(x, y) 255)
        TakeAuto(FLAT_SINGLE)
        Assert.Equal("The capture timed out: no finger was detected", Message)
        Assert.True(form.BtnCapture.Enabled)
    End Sub

    <Fact>
    Public Sub SegmentFindsTheFingersThatAreNotMissing()
        form.CBCaptureCallback.SelectedIndex = SEGMENT
        Capture(FLAT_FOUR_LEFT)
        ' With the default sensor image, the left four-finger slap reports these four centres in
        ' the 1600 x 1500 image.
        Assert.Equal("4 finger(s) found at (199, 750) (600, 749) (999, 750) (1400, 748)", Message)

        ' Start re-applies the mode, which clears the missing fingers: they are marked while the
        ' capture runs, before Take Manual
        form.CBAutoCapture.Checked = False
        form.BtnCapture.PerformClick()
        ' Marking item 3 of leftFingers as missing while the capture runs removes the fourth
        ' centre, (1400, 748), from the result.
        form.leftFingers.SetItemChecked(3, True)
        WaitFor(Function() False, 500)
        form.BtnManualCapture.PerformClick()
        Assert.Equal("3 finger(s) found at (199, 750) (600, 749) (999, 750)", Message)

        ' two fingers on the sensor are fewer than the four asked for
        form.leftFingers.SetItemChecked(3, False)
        form.selMinFingerCount.SelectedIndex = 0
        ' Dark rows (y Mod 8 < 4) appear only in columns 300 to 459 and 600 to 759, where x \ 300
        ' is 1 or 2 and x Mod 300 < 160. Everything else is white, so the 1000 x 400 image holds
        ' exactly two ridge blocks.
        Platen(1000, 400, Function(x, y) If((x \ 300 = 1 Or x \ 300 = 2) And x Mod 300 < 160 And y Mod 8 < 4, 0, 255))
        Capture(FLAT_FOUR_LEFT)
        Assert.Equal("Fewer fingers were found than the minimum finger count", Message)
    End Sub

    <Fact>
    Public Sub SegmentAndSaveWritesEachSegment()
        form.CBCaptureCallback.SelectedIndex = SEGMENT_SAVE
        ' Path.Combine with an empty name returns the new folder itself, so GetDirectoryName gives
        ' its parent, the test's folder. GetFiles lists files only, so the listing holds just the
        ' segments.
        Dim saved As String = Path.GetDirectoryName(NewFile(""))
        form.fileDialog.FileName = Path.Combine(saved, "seg.bmp")
        Answer("Save")
        Capture(FLAT_TWO)
        ' Segment & Save writes one file per finger, adding _1 and _2 to the chosen name before
        ' the extension.
        Assert.Equal({"seg_1.bmp", "seg_2.bmp"}, Directory.GetFiles(saved).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        For Each file As String In Directory.GetFiles(saved)
            Using segment As New Bitmap(file)
                Assert.Equal(New Size(256, 320), segment.Size)
            End Using
        Next

        ' With setSegmentSize checked, the segments take the size from segWidth and segHeight
        ' instead of the default 256 x 320.
        form.setSegmentSize.Checked = True
        form.segWidth.Text = "200" : form.segHeight.Text = "300"
        Dim sized As String = NewFile("sized.bmp")
        form.fileDialog.FileName = sized
        Answer("Save")
        Capture(FLAT_TWO)
        Using segment As New Bitmap(sized.Replace("sized.bmp", "sized_2.bmp"))
            Assert.Equal(New Size(200, 300), segment.Size)
        End Using

        ' a size box left empty asks for it and writes nothing
        form.segHeight.Text = ""
        ' Auto is turned off so that the size check shows up on the Take Manual click.
        form.CBAutoCapture.Checked = False
        form.BtnCapture.PerformClick()
        WaitFor(Function() False, 500)
        Answer("OK")
        form.BtnManualCapture.PerformClick()
        ' Last() is used because the earlier Save answers also added the file dialog's title to
        ' dialogs.
        Assert.Equal("Please set all the text boxes filled", dialogs.Last())
    End Sub

    <Fact>
    Public Sub SequenceCheckMatchesTheSlapAgainstTheTargets()
        form.CBCaptureCallback.SelectedIndex = SEQUENCE_CHECK
        ' The first capture under Sequence Check is stored as target 1 and checked in
        ' SeqCheckListBox.
        Capture(FLAT_SINGLE)
        Assert.Equal("Target 1 is stored, 1 target finger(s) in all", Message)
        Assert.Equal(1, form.SeqCheckListBox.CheckedItems.Count)

        ' Later captures are compared with the checked targets: the left slap contains the stored
        ' finger, while the right slap does not.
        Capture(FLAT_FOUR_LEFT)
        Assert.Equal("The sequence matches the 1 checked target(s)", Message)
        Capture(FLAT_FOUR_RIGHT)
        Assert.Equal("The sequence does not match: a target finger is not in the slap", Message)

        ' choosing Sequence Check again starts a new check
        form.CBCaptureCallback.SelectedIndex = 0
        ' Choosing the callback again empties the target list, so the next slap has nothing to be
        ' matched against.
        form.CBCaptureCallback.SelectedIndex = SEQUENCE_CHECK
        Assert.Equal(0, form.SeqCheckListBox.Items.Count)
        Capture(FLAT_FOUR_LEFT)
        Assert.Equal("No target is given for the sequence check", Message)
    End Sub

    <Fact>
    Public Sub FlatTwoAfterFlatFourIsStoredAsTwoFingers()
        form.CBCaptureCallback.SelectedIndex = SEQUENCE_CHECK
        ' The four-finger mode is set first, so FLAT_TWO is entered from it. The stored target is
        ' still labelled as two fingers and still matches a left slap.
        form.CBCaptureMode.SelectedIndex = FLAT_FOUR_LEFT
        Capture(FLAT_TWO)
        Assert.Equal("Target 1 (2 finger)", form.SeqCheckListBox.Items(0))
        Capture(FLAT_FOUR_LEFT)
        Assert.Equal("The sequence matches the 1 checked target(s)", Message)
    End Sub
End Class
