Imports System.Drawing

''' <summary>The preview modes, the Overlay group and the Overlay tab.</summary>
Public Class PreviewOverlayTests
    Inherits FormTest

    ''' <summary>
    ''' This is an index into CBCaptureMode; it gives a 400 x 500 image.
    ''' </summary>
    Private Const FLAT_SINGLE As Integer = 2

    ''' <summary>
    ''' StartCapture only clicks Start, so each caller waits on whatever its preview mode shows.
    ''' </summary>
    Private Sub StartCapture(ByVal autoCapture As Boolean)
        form.CBCaptureMode.SelectedIndex = FLAT_SINGLE
        form.CBAutoCapture.Checked = autoCapture
        form.BtnCapture.PerformClick()
    End Sub

    <Fact>
    Public Sub CallbackPreviewShowsFrameAfterFrame()
        ' the frames come on the device's thread, where touching a control now throws
        Control.CheckForIllegalCrossThreadCalls = True
        OpenDevice()
        ' BtnCallback picks the preview in which the program draws each frame the device delivers.
        form.BtnCallback.Checked = True
        StartCapture(False)
        Assert.True(WaitFor(Function() form.PBViewWindow.Image IsNot Nothing))
        ' Keeping the first image and waiting for a different object shows that a later frame
        ' replaced it while the capture keeps running without Auto.
        Dim first As Image = form.PBViewWindow.Image
        Assert.Equal(New Size(400, 500), first.Size)
        Assert.True(WaitFor(Function() form.PBViewWindow.Image IsNot Nothing AndAlso form.PBViewWindow.Image IsNot first))
    End Sub

    <Fact>
    Public Sub AdvCallbackPreviewShowsTheCaptureGuide()
        OpenDevice()
        ' The advanced preview also fills captureGuideMsg, and with the default image the capture
        ' ends with the fingers placed well.
        form.BtnAdvCallback.Checked = True
        StartCapture(True)
        Assert.True(WaitFor(Function() form.BtnCapture.Enabled))
        Assert.Equal("The fingers are placed well", form.captureGuideMsg.Text.TrimEnd(ChrW(0)))
        Assert.Equal(New Size(400, 500), form.PBViewWindow.Image.Size)

        ' An all-white image has no finger, so the guide asks for one. The box is cleared first so
        ' that the earlier text cannot satisfy the wait.
        Platen(10, 10, Function(x, y) 255)
        form.captureGuideMsg.Clear()
        StartCapture(True)
        Assert.True(WaitFor(Function() form.captureGuideMsg.Text.StartsWith("Place the fingers on the sensor")))
    End Sub

    <Fact>
    Public Sub DirectPreviewHandsTheWindowToTheDevice()
        OpenDevice()
        ' Direct drawing hands PBViewWindow's client area to the device, logged from (0,0) to its
        ' width and height, and enables the overlay buttons.
        form.BtnDirectDraw.Checked = True
        Dim area As Size = form.PBViewWindow.ClientSize
        Assert.Contains(String.Format("area (0,0)-({0},{1})", area.Width, area.Height), DeviceLog())
        Assert.True(form.OverlayDraw.Enabled And form.ClearAllOverlays.Enabled)
    End Sub

    <Fact>
    Public Sub OverlayGroupDrawsEachTypeAndClearsThem()
        OpenDevice()
        form.BtnDirectDraw.Checked = True
        ' Colour index 1 logs as 0000FF, and each of the four types is drawn once.
        form.OverlayColor.SelectedIndex = 1
        For type As Integer = 0 To 3
            form.OverlayType.SelectedIndex = type
            form.OverlayDraw.PerformClick()
        Next
        Dim area As Size = form.PBViewWindow.ClientSize
        Dim log As String = DeviceLog()
        Assert.Contains("added: text ""Test Message"" at (0,0), align 0, 24 pt, colour 0000FF, font """ + New Font("System", 24).Name + """", log)
        ' The cross sits at half the client size using integer division, and the line crosses the
        ' middle row. For a 400 x 300 area, the cross is at (200,150) and the line runs
        ' (0,150)-(400,150).
        Assert.Contains(String.Format("added: cross at ({0},{1}), range 10 x 10, width 5, colour 0000FF", area.Width \ 2, area.Height \ 2), log)
        Assert.Contains(String.Format("added: line (0,{1})-({0},{1}), width 5, colour 0000FF", area.Width, area.Height \ 2), log)
        ' The quadrangle's corners stop at width - 1 and height - 1, the last pixel on each edge.
        Assert.Contains(String.Format("added: quadrangle (0,0) ({0},0) ({0},{1}) (0,{1}), width 5, colour 0000FF", area.Width - 1, area.Height - 1), log)
        ' Each added overlay is also shown once, giving four in all.
        Assert.Equal(4, System.Text.RegularExpressions.Regex.Matches(log, "overlay \d+ shown").Count)
        form.ClearAllOverlays.PerformClick()
        Assert.Contains("all 4 overlay(s) removed", DeviceLog())
    End Sub

    <Fact>
    Public Sub OverlaysBeforeInitDeviceShowTheError()
        ' Before Init Device, drawing and each all-overlay button are refused, and nothing reaches
        ' the device.
        form.TCTabDevice.SelectedTab = form.TabPage4
        form.OverlayType.SelectedIndex = 1
        form.OverlayDraw.PerformClick()
        Assert.Equal("The device is not initialized", Message)
        For Each button As Button In {form.ClearAllOverlays, form.ClearAllOverlay, form.ShowAlloverlay, form.HideAlloverlay}
            form.TxtBoxMSG.Clear()
            button.PerformClick()
            Assert.Equal("The device is not initialized", Message)
        Next
        Assert.DoesNotContain("added", DeviceLog())
    End Sub

    <Fact>
    Public Sub OverlayTabShowsEachShapeAndActsOnAll()
        OpenDevice()
        form.TCTabDevice.SelectedTab = form.TabPage4
        form.m_TextX.Text = "10" : form.m_TextY.Text = "20" : form.m_Text.Text = "Hello"
        ' Align 1, colour 2 and size 3 appear in the log as align 1, colour 00FF00 and 14 pt.
        form.SelectTextAlign.SelectedIndex = 1 : form.SelectTextColor.SelectedIndex = 2 : form.SelectTextSize.SelectedIndex = 3
        form.ShowText.PerformClick()
        form.m_CrossX.Text = "50" : form.m_CrossY.Text = "60" : form.m_CrossDX.Text = "7" : form.m_CrossDY.Text = "8"
        ' Cross colour index 3 logs as FF0000, line colour 0 as 000000, and quadrangle colour 1 as
        ' 0000FF.
        form.m_CrossWidth.Text = "3" : form.SelectCrossColor.SelectedIndex = 3
        form.ShowCross.PerformClick()
        form.m_LineX1.Text = "1" : form.m_LineY1.Text = "2" : form.m_LineX2.Text = "3" : form.m_LineY2.Text = "4"
        form.m_LineWidth.Text = "2" : form.SelectLineColor.SelectedIndex = 0
        form.ShowLine.PerformClick()
        form.m_QuadX1.Text = "1" : form.m_QuadY1.Text = "1" : form.m_QuadX2.Text = "9" : form.m_QuadY2.Text = "1"
        form.m_QuadX3.Text = "9" : form.m_QuadY3.Text = "9" : form.m_QuadX4.Text = "1" : form.m_QuadY4.Text = "9"
        form.m_QuadWidth.Text = "1" : form.SelectQuadColor.SelectedIndex = 1
        form.ShowQuadrangle.PerformClick()
        ' Hide, show and clear each act on all four overlays at once.
        form.HideAlloverlay.PerformClick()
        form.ShowAlloverlay.PerformClick()
        form.ClearAllOverlay.PerformClick()

        Dim log As String = DeviceLog()
        Assert.Contains("added: text ""Hello"" at (10,20), align 1, 14 pt, colour 00FF00, font """ + New Font("System", 14).Name + """", log)
        Assert.Contains("added: cross at (50,60), range 7 x 8, width 3, colour FF0000", log)
        Assert.Contains("added: line (1,2)-(3,4), width 2, colour 000000", log)
        Assert.Contains("added: quadrangle (1,1) (9,1) (9,9) (1,9), width 1, colour 0000FF", log)
        Assert.Equal(4, System.Text.RegularExpressions.Regex.Matches(log, "overlay \d+ shown").Count)
        Assert.Contains("all 4 overlay(s) hidden", log)
        Assert.Contains("all 4 overlay(s) shown", log)
        Assert.Contains("all 4 overlay(s) removed", log)
        ' The overlay actions leave the Init Device text in the message box.
        Assert.Equal("Select the capture mode", Message)

        ' a text longer than the device's field is cut, leaving room for its terminating zero
        form.m_Text.Text = New String("a"c, 200)
        ' 200 characters come out as 127, and 127 plus the terminating zero makes 128.
        form.ShowText.PerformClick()
        Assert.Contains("added: text """ + New String("a"c, 127) + """ at", DeviceLog())

        ' a field that holds no whole number is refused like an empty one
        form.m_TextY.Text = "2O" : form.m_CrossDX.Text = "7.5" : form.m_LineWidth.Text = "x" : form.m_QuadX3.Text = "9a"
        For Each button As Button In {form.ShowText, form.ShowCross, form.ShowLine, form.ShowQuadrangle}
            ' Answer is armed before each click because the refusal box is modal.
            Answer("OK")
            button.PerformClick()
        Next
        Assert.Equal(Enumerable.Repeat("Please set all the text boxes filled", 4), dialogs)
        ' The count stays at five: the four shapes plus the long text, since none of these four
        ' calls added anything.
        Assert.Equal(5, System.Text.RegularExpressions.Regex.Matches(DeviceLog(), "added").Count)
    End Sub

    <Fact>
    Public Sub AnEmptyOverlayFieldSendsNothing()
        OpenDevice()
        form.TCTabDevice.SelectedTab = form.TabPage4
        ' Every overlay field starts empty, so each shape is refused.
        For Each button As Button In {form.ShowText, form.ShowCross, form.ShowLine, form.ShowQuadrangle}
            Answer("OK")
            button.PerformClick()
        Next
        ' a text overlay needs a size too
        form.m_TextX.Text = "1" : form.m_TextY.Text = "2"
        Answer("OK")
        form.ShowText.PerformClick()
        ' Four refusals above plus this one make five, and no overlay reached the device.
        Assert.Equal(Enumerable.Repeat("Please set all the text boxes filled", 5), dialogs)
        Assert.DoesNotContain("added", DeviceLog())
    End Sub
End Class
