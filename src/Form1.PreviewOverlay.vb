' Drives the preview and overlay side of the form. Button handlers turn operator fields or fixed
' values into RS_SDK overlay structures, add them to the device in m_DeviceHandle, then show them.
' Each SDK result is compared with ERR_SUCCESS; on failure RS_GetErrString turns the code into
' text for TxtBoxMSG, and in the overlay handlers a failed add skips the show step. The add calls
' and RS_ShowOverlay share m_overlayHandle, so it holds whichever overlay was added last, except
' for the fixed quadrangle, which uses a local handle. The preview radio buttons store a PrevMode
' in m_previewMode, and SetPreview then switches the device between drawing into PBViewWindow and
' delivering frames through one of two callbacks, first unregistering the callback each branch
' does not use.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The number held in m_previewMode picks which branch of SetPreview runs.
    ''' </summary>
    Public Enum PrevMode As Integer
        directDraw = 0
        callbackDraw = 1
        advCallbackDraw = 2
    End Enum

    ''' <summary>
    ''' Callback signatures for the SDK. The plain preview delegate receives the frame as a managed
    ''' byte array with its width and height, and the advanced one adds quality and status. The
    ''' capture delegate receives only a pointer to the image data plus its size.
    ''' </summary>
    Public Delegate Sub RSKeypadCallbackInt(ByVal KeyCode As UInt32)
    Public Delegate Sub RSRawAdvPreviewCallback(ByVal nDeviceHandle As Integer, ByVal nErrorCode As Integer, ByVal pbyImgData() As Byte, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal nQuality As Integer, ByVal nStatus As Integer)
    Public Delegate Sub RSRawCaptureCallbackInt(ByVal nDeviceHandle As Integer, ByVal nErrorCode As Integer, ByVal pbyImgData As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer)
    Public Delegate Sub RSRawPreviewCallback(ByVal nDeviceHandle As Integer, ByVal nErrorCode As Integer, ByVal pbyImgData() As Byte, ByVal nWidth As Integer, ByVal nHeight As Integer)
    Public Delegate Sub afterAutoCaptureCallback(ByVal captureResult As Integer)


    ''' <summary>
    ''' Builds a text overlay from the operator's fields. Only X or Y fields that hold no whole
    ''' number, or no size chosen, are rejected here.
    ''' </summary>
    Private Sub ShowText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowText.Click

        Dim nRet As Integer = ERR_SUCCESS
        Dim overlayInfo As New RS_SDK.RSOverlayText
        ' Or does not short-circuit, so all three tests always run. TryParse only tests the text
        ' and drops the parsed value, so the Convert.ToInt32 calls below parse text already known
        ' to be valid.
        If Not Integer.TryParse(m_TextX.Text, Nothing) Or Not Integer.TryParse(m_TextY.Text, Nothing) Or SelectTextSize.SelectedIndex = -1 Then
            MessageBox.Show("Please set all the text boxes filled")
            Return
        End If

        'Initialize the structure :)
        overlayInfo.pos.x = System.Convert.ToInt32(m_TextX.Text)
        overlayInfo.pos.y = System.Convert.ToInt32(m_TextY.Text)
        ' The alignment index from the combo box is passed on unchanged, so the order of its items
        ' decides the alignment value sent.
        overlayInfo.alignment = SelectTextAlign.SelectedIndex '0 ~ 8

        ' SelectTextSize index maps to points, e.g. index 3 gives 14. A size must be chosen: no font
        ' can be made with a size of 0.
        Dim fontSize() As Int32 = {8, 10, 12, 14, 16, 18, 20, 24, 28}
        Dim color() As UInt64 = {&H0, &HFF, &HFF00, &HFF0000}       'RGB 
        Dim i As Int32 = 0
        ' The color is found by index, so index 2 sets &HFF00. With no color chosen the index is
        ' -1, no pass matches, and color keeps the value the new structure started with.
        For i = 0 To 3
            If i = SelectTextColor.SelectedIndex Then
                overlayInfo.color = color(i)
            End If
        Next

        ' This is the same lookup for size. The check at the top rules out -1, so fontSize is set
        ' whenever the combo box holds one of the nine listed sizes.
        For i = 0 To 8
            If i = SelectTextSize.SelectedIndex Then
                overlayInfo.fontSize = fontSize(i)
            End If
        Next

        Dim bytesTxt() As Byte
        ' VB array bounds are inclusive, so this holds 129 bytes. They start at zero, and the SDK
        ' takes the first 128, so the text is cut to 127 chars to keep a zero byte after it.
        Dim bytesText2(128) As Byte    '128 char
        Dim countOverlayChar As Integer
        ' A 200-char text gives 127, while "Hi" gives 2 and leaves bytes 2 to 128 at zero.
        countOverlayChar = Math.Min(m_Text.Text.Length, 127)
        bytesTxt = System.Text.Encoding.ASCII.GetBytes(m_Text.Text)

        ' Only countOverlayChar bytes are copied, so anything the encoder produced past the 127th
        ' char is dropped.
        For i = 0 To countOverlayChar - 1
            bytesText2(i) = bytesTxt(i)
        Next

        overlayInfo.text = bytesText2

        ' fontName is filled from the name the Font object reports, not from the literal passed
        ' here, one ASCII byte per char.
        Dim myFont As New Font("System", overlayInfo.fontSize)

        ' fontNameLen counts the chars of the name, and abByte(32) holds 33 bytes. BlockCopy would
        ' throw for a longer name, and a shorter one leaves zeros after it.
        Dim fontNameLen As Int32 = myFont.Name.Length
        Dim abByte(32) As Byte
        Buffer.BlockCopy(System.Text.Encoding.ASCII.GetBytes(myFont.Name), 0, abByte, 0, fontNameLen)
        overlayInfo.fontName = abByte
        ' The Font is needed only for its name, so it is disposed as soon as the name is copied.
        myFont.Dispose()

        ' m_overlayHandle is the handle that RS_ShowOverlay uses next. Every add button in this
        ' form passes the same field, so only the latest overlay's handle is kept there.
        nRet = RS_SDK.RS_AddOverlayText(m_DeviceHandle, overlayInfo, m_overlayHandle)
        ' The handler returns here so that RS_ShowOverlay is never called after a failed add.
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
            Return
        End If

        ' Showing is a separate call, made with the handle from the add. If it fails, the overlay
        ' was still added, and the clear buttons remove it.
        nRet = RS_SDK.RS_ShowOverlay(m_overlayHandle, True)
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
        End If


    End Sub

    ''' <summary>
    ''' This does the same as ClearAllOverlay_Click. It removes every overlay on the device,
    ''' whichever handle it was added with.
    ''' </summary>
    Private Sub ClearAllOverlays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllOverlays.Click
        Dim nRet As Int32
        nRet = RS_SDK.RS_RemoveAllOverlay(m_DeviceHandle)
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
        End If

    End Sub

    ''' <summary>
    ''' Draws a fixed test overlay sized from PBViewWindow's client area. OverlayType index 0 to 3
    ''' picks text, cross, line or quadrangle, and any other index, including none chosen, does
    ''' nothing.
    ''' </summary>
    Private Sub OverlayDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverlayDraw.Click
        Dim nRet As Int32 = ERR_SUCCESS
        Dim rt As RS_SDK.RECT = New RS_SDK.RECT
        ' GetClientRect gives client coordinates, so left and top are 0, and right and bottom
        ' equal the width and height.
        RS_SDK.GetClientRect(PBViewWindow.Handle, rt)

        If OverlayType.SelectedIndex = 0 Then
            Dim overlayInfo As New RS_SDK.RSOverlayText
            overlayInfo.pos.x = 0
            overlayInfo.pos.y = 0
            overlayInfo.alignment = 0 'Center
            overlayInfo.fontSize = 24

            Dim color() As UInt64 = {&H0, &HFF, &HFF00, &HFF0000}       'RGB
            Dim i As Int32 = 0
            For i = 0 To 3
                If i = OverlayColor.SelectedIndex Then
                    overlayInfo.color = color(i)
                End If
            Next

            ' "Test Message" has 12 chars, far under the 127 kept by ShowText_Click, so it needs
            ' no cut.
            Dim str As String = "Test Message"
            Dim bytesTxt() As Byte
            Dim bytesText2(128) As Byte    '128 char
            Dim countOverlayChar As Integer
            countOverlayChar = str.Length
            bytesTxt = System.Text.Encoding.ASCII.GetBytes(str)

            For i = 0 To countOverlayChar - 1
                bytesText2(i) = bytesTxt(i)
            Next

            overlayInfo.text = bytesText2

            Dim myFont As New Font("System", overlayInfo.fontSize)

            Dim fontNameLen As Int32 = myFont.Name.Length
            Dim abByte(32) As Byte
            Buffer.BlockCopy(System.Text.Encoding.ASCII.GetBytes(myFont.Name), 0, abByte, 0, fontNameLen)
            overlayInfo.fontName = abByte
            myFont.Dispose()

            nRet = RS_SDK.RS_AddOverlayText(m_DeviceHandle, overlayInfo, m_overlayHandle)
            If nRet <> ERR_SUCCESS Then
                Dim errStr As String = ""
                RS_GetErrString(nRet, errStr)
                TxtBoxMSG.Text = errStr
                Return
            End If

            nRet = RS_SDK.RS_ShowOverlay(m_overlayHandle, True)
            If nRet <> ERR_SUCCESS Then
                Dim errStr As String = ""
                RS_GetErrString(nRet, errStr)
                TxtBoxMSG.Text = errStr
            End If

        ElseIf OverlayType.SelectedIndex = 1 Then
            Dim overlayInfo As New RS_SDK.RSOverlayCross
            ' The / operator in VB divides as floating point, so a client area 301 pixels wide
            ' gives 150.5 before it is stored in centerPos.x.
            overlayInfo.centerPos.x = (rt.right - rt.left) / 2
            overlayInfo.centerPos.y = (rt.bottom - rt.top) / 2
            overlayInfo.rangeX = 10
            overlayInfo.rangeY = 10
            overlayInfo.width = 5

            Dim color() As UInt64 = {&H0, &HFF, &HFF00, &HFF0000}       'RGB
            Dim i As Int32 = 0
            For i = 0 To 3
                If i = OverlayColor.SelectedIndex Then
                    overlayInfo.color = color(i)
                End If
            Next

            nRet = RS_SDK.RS_AddOverlayCross(m_DeviceHandle, overlayInfo, m_overlayHandle)
            If nRet <> ERR_SUCCESS Then
                Dim errStr As String = ""
                RS_GetErrString(nRet, errStr)
                TxtBoxMSG.Text = errStr
                Return
            End If

            nRet = RS_SDK.RS_ShowOverlay(m_overlayHandle, True)
            If nRet <> ERR_SUCCESS Then
                Dim errStr As String = ""
                RS_GetErrString(nRet, errStr)
                TxtBoxMSG.Text = errStr
            End If

        ElseIf OverlayType.SelectedIndex = 2 Then
            Dim overlayInfo As New RS_SDK.RSOverlayLine
            overlayInfo.startPos.x = rt.left
            ' The line spans the whole client width at half height. For a 320x240 area it runs
            ' from (0,120) to (320,120).
            overlayInfo.startPos.y = (rt.bottom - rt.top) / 2
            overlayInfo.endPos.x = rt.right
            overlayInfo.endPos.y = (rt.bottom - rt.top) / 2
            overlayInfo.width = 5

            Dim color() As UInt64 = {&H0, &HFF, &HFF00, &HFF0000}       'RGB
            Dim i As Int32 = 0
            For i = 0 To 3
                If i = OverlayColor.SelectedIndex Then
                    overlayInfo.color = color(i)
                End If
            Next

            nRet = RS_SDK.RS_AddOverlayLine(m_DeviceHandle, overlayInfo, m_overlayHandle)
            If nRet <> ERR_SUCCESS Then
                Dim errStr As String = ""
                RS_GetErrString(nRet, errStr)
                TxtBoxMSG.Text = errStr
                Return
            End If

            nRet = RS_SDK.RS_ShowOverlay(m_overlayHandle, True)
            If nRet <> ERR_SUCCESS Then
                Dim errStr As String = ""
                RS_GetErrString(nRet, errStr)
                TxtBoxMSG.Text = errStr
            End If
        ElseIf OverlayType.SelectedIndex = 3 Then
            ' A local handle is used here, so m_overlayHandle keeps whatever the other add buttons
            ' last stored.
            Dim quadrangleHandle As Int32 = -1
            Dim overlayInfo As New RS_SDK.RSOverlayQuadrangle
            overlayInfo.width = 5
            ' pos must be sized before its corners are written. ReDim with 3 gives four elements,
            ' 0 to 3.
            ReDim overlayInfo.pos(3)
            overlayInfo.pos(0).x = rt.left
            overlayInfo.pos(0).y = rt.top
            ' right and bottom lie one past the last pixel, so 1 is taken off. For a 320x240 area
            ' the corners are (0,0), (319,0), (319,239) and (0,239), clockwise from the top left.
            overlayInfo.pos(1).x = rt.right - 1
            overlayInfo.pos(1).y = rt.top
            overlayInfo.pos(2).x = rt.right - 1
            overlayInfo.pos(2).y = rt.bottom - 1
            overlayInfo.pos(3).x = rt.left
            overlayInfo.pos(3).y = rt.bottom - 1

            Dim color() As UInt64 = {&H0, &HFF, &HFF00, &HFF0000}       'RGB
            Dim i As Int32 = 0
            For i = 0 To 3
                If i = OverlayColor.SelectedIndex Then
                    overlayInfo.color = color(i)
                End If
            Next

            nRet = RS_SDK.RS_AddOverlayQuadrangle(m_DeviceHandle, overlayInfo, quadrangleHandle)
            If nRet <> ERR_SUCCESS Then
                Dim errStr As String = ""
                RS_GetErrString(nRet, errStr)
                TxtBoxMSG.Text = errStr
                Return
            End If

            nRet = RS_SDK.RS_ShowOverlay(quadrangleHandle, True)
            If nRet <> ERR_SUCCESS Then
                Dim errStr As String = ""
                RS_GetErrString(nRet, errStr)
                TxtBoxMSG.Text = errStr
            End If
        End If


    End Sub


    Private Sub selMinFingerCount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selMinFingerCount.SelectedIndexChanged
        Dim nRet As Integer = ERR_SUCCESS
        ' The list runs downward: index 0 gives 4 and index 3 gives 1.
        m_minCount = 4 - selMinFingerCount.SelectedIndex

        ' The count is sent to the device on every selection change, and m_minCount keeps the same
        ' value on the form.
        nRet = RS_SDK.RS_SetMinimumFinger(m_DeviceHandle, m_minCount)
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button being cleared and for the one being set. Testing
    ''' Checked makes SetPreview run once per switch, for the mode just chosen.
    ''' </summary>
    Private Sub BtnDirectDraw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDirectDraw.CheckedChanged
        If BtnDirectDraw.Checked = True Then
            m_previewMode = PrevMode.directDraw
            SetPreview()
        End If
    End Sub

    Private Sub BtnCallback_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCallback.CheckedChanged
        If BtnCallback.Checked = True Then
            m_previewMode = PrevMode.callbackDraw
            SetPreview()

        End If
    End Sub

    Private Sub BtnAdvCallback_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdvCallback.CheckedChanged
        If BtnAdvCallback.Checked = True Then
            m_previewMode = PrevMode.advCallbackDraw
            SetPreview()

        End If
    End Sub

    ''' <summary>
    ''' Applies m_previewMode to the device, so callers must set that field first, as the three
    ''' radio handlers do.
    ''' </summary>
    Private Sub SetPreview()
        Dim nRet As Int32 = ERR_SUCCESS
        Select Case m_previewMode
            Case PrevMode.directDraw

                ' Both callbacks are unregistered with Nothing before the view window is attached,
                ' so none stays registered in this mode. Their results are not checked.
                RS_SDK.RS_RegisterPreviewCallback(m_DeviceHandle, Nothing)
                RS_SDK.RS_RegisterAdvPreviewCallback(m_DeviceHandle, Nothing)

                Dim rt As RS_SDK.RECT
                ' GetClientRect returns a Win32 result, not an SDK code, and the next call
                ' overwrites it in nRet.
                nRet = RS_SDK.GetClientRect(PBViewWindow.Handle, rt)
                nRet = RS_SDK.RS_SetViewWindow2(m_DeviceHandle, PBViewWindow.Handle, rt, False)
                If nRet <> ERR_SUCCESS Then
                    Dim errStr As String = ""
                    RS_GetErrString(nRet, errStr)
                    TxtBoxMSG.Text = errStr
                End If

                ' The overlay buttons are enabled only in this branch. The callback branches leave
                ' their Enabled state as it was.
                ClearAllOverlays.Enabled = True
                OverlayDraw.Enabled = True
                m_bDirectDraw = True
                ' Invalidate asks the picture box to repaint before it is shown.
                PBViewWindow.Invalidate()

                PBViewWindow.Show()

                captureGuideMsg.Clear()

            Case PrevMode.callbackDraw
                ' When leaving direct draw, the view window is stopped first. A failure is
                ' reported, but the switch goes on and the callback is still registered.
                nRet = RS_SDK.RS_StopViewWindow(m_DeviceHandle)
                If nRet <> ERR_SUCCESS Then
                    Dim errStr As String = ""
                    RS_GetErrString(nRet, errStr)
                    TxtBoxMSG.Text = errStr
                End If

                ' The advanced callback is cleared before the plain one is registered, so at most
                ' one of the two is registered at a time.
                RS_SDK.RS_RegisterAdvPreviewCallback(m_DeviceHandle, Nothing)
                nRet = RS_SDK.RS_RegisterPreviewCallback(m_DeviceHandle, Me.previewCallback)
                If nRet <> ERR_SUCCESS Then
                    Dim errStr As String = ""
                    RS_GetErrString(nRet, errStr)
                    TxtBoxMSG.Text = errStr
                End If

                captureGuideMsg.Clear()
                m_bDirectDraw = False

            Case PrevMode.advCallbackDraw
                nRet = RS_SDK.RS_StopViewWindow(m_DeviceHandle)
                If nRet <> ERR_SUCCESS Then
                    Dim errStr As String = ""
                    RS_GetErrString(nRet, errStr)
                    TxtBoxMSG.Text = errStr
                End If

                ' This mirrors the callbackDraw branch with the roles swapped: the plain callback
                ' is cleared and the advanced one registered.
                RS_SDK.RS_RegisterPreviewCallback(m_DeviceHandle, Nothing)
                nRet = RS_SDK.RS_RegisterAdvPreviewCallback(m_DeviceHandle, Me.advPreviewCallback)
                If nRet <> ERR_SUCCESS Then
                    Dim errStr As String = ""
                    RS_GetErrString(nRet, errStr)
                    TxtBoxMSG.Text = errStr
                End If

                m_bDirectDraw = False
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clears the picture box. BackColor set to Nothing becomes Color.Empty, so the box takes
        ' its parent's back color again.
        PBViewWindow.Image = Nothing
        PBViewWindow.BackColor = Nothing
        PBViewWindow.Invalidate()
    End Sub

    ''' <summary>
    ''' Builds a cross overlay from the operator's fields; any field that holds no whole number is
    ''' rejected.
    ''' </summary>
    Private Sub ShowCross_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowCross.Click
        Dim nRet As Integer = ERR_SUCCESS
        Dim overlayInfo As New RS_SDK.RSOverlayCross
        ' All five fields are tested in one expression, so a single message covers any field that
        ' is empty or not a whole number.
        If Not Integer.TryParse(m_CrossX.Text, Nothing) Or Not Integer.TryParse(m_CrossY.Text, Nothing) Or Not Integer.TryParse(m_CrossDX.Text, Nothing) Or Not Integer.TryParse(m_CrossDY.Text, Nothing) Or Not Integer.TryParse(m_CrossWidth.Text, Nothing) Then
            MessageBox.Show("Please set all the text boxes filled")
            Return
        End If

        overlayInfo.centerPos.x = System.Convert.ToInt32(m_CrossX.Text)
        overlayInfo.centerPos.y = System.Convert.ToInt32(m_CrossY.Text)
        ' rangeX and rangeY come from the DX and DY fields, and width from m_CrossWidth, each
        ' passed on unscaled.
        overlayInfo.rangeX = System.Convert.ToInt32(m_CrossDX.Text)
        overlayInfo.rangeY = System.Convert.ToInt32(m_CrossDY.Text)
        overlayInfo.width = System.Convert.ToInt32(m_CrossWidth.Text)

        Dim color() As UInt64 = {&H0, &HFF, &HFF00, &HFF0000}       'RGB
        Dim i As Int32 = 0
        For i = 0 To 3
            If i = SelectCrossColor.SelectedIndex Then
                overlayInfo.color = color(i)
            End If
        Next

        ' This shares m_overlayHandle with the other add buttons, so it replaces the handle stored
        ' by the previous add.
        nRet = RS_SDK.RS_AddOverlayCross(m_DeviceHandle, overlayInfo, m_overlayHandle)
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
            Return
        End If

        nRet = RS_SDK.RS_ShowOverlay(m_overlayHandle, True)
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
        End If
    End Sub

    ''' <summary>
    ''' Builds a line overlay from the operator's fields; any field that holds no whole number is
    ''' rejected.
    ''' </summary>
    Private Sub ShowLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowLine.Click
        Dim nRet As Integer = ERR_SUCCESS
        Dim overlayInfo As New RS_SDK.RSOverlayLine
        If Not Integer.TryParse(m_LineX1.Text, Nothing) Or Not Integer.TryParse(m_LineY1.Text, Nothing) Or Not Integer.TryParse(m_LineX2.Text, Nothing) Or Not Integer.TryParse(m_LineY2.Text, Nothing) Or Not Integer.TryParse(m_LineWidth.Text, Nothing) Then
            MessageBox.Show("Please set all the text boxes filled")
            Return
        End If

        ' The start point comes from fields 1 and the end point from fields 2, in the operator's
        ' coordinates.
        overlayInfo.startPos.x = System.Convert.ToInt32(m_LineX1.Text)
        overlayInfo.startPos.y = System.Convert.ToInt32(m_LineY1.Text)
        overlayInfo.endPos.x = System.Convert.ToInt32(m_LineX2.Text)
        overlayInfo.endPos.y = System.Convert.ToInt32(m_LineY2.Text)
        overlayInfo.width = System.Convert.ToInt32(m_LineWidth.Text)

        Dim color() As UInt64 = {&H0, &HFF, &HFF00, &HFF0000}       'RGB
        Dim i As Int32 = 0
        For i = 0 To 3
            If i = SelectLineColor.SelectedIndex Then
                overlayInfo.color = color(i)
            End If
        Next

        ' As in ShowCross_Click, the new handle goes into the shared m_overlayHandle and is used
        ' by the show call below.
        nRet = RS_SDK.RS_AddOverlayLine(m_DeviceHandle, overlayInfo, m_overlayHandle)
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
            Return
        End If

        nRet = RS_SDK.RS_ShowOverlay(m_overlayHandle, True)
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
        End If
    End Sub

    ''' <summary>
    ''' Builds a quadrangle overlay from the four corners in the operator's fields; any field that
    ''' holds no whole number is rejected.
    ''' </summary>
    Private Sub ShowQuadrangle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowQuadrangle.Click
        Dim nRet As Integer = ERR_SUCCESS
        Dim overlayInfo As New RS_SDK.RSOverlayQuadrangle
        ' Arrays of the corner fields let the check and the copy walk corners 1 to 4 as indexes 0
        ' to 3.
        Dim cornerX() As TextBox = {m_QuadX1, m_QuadX2, m_QuadX3, m_QuadX4}
        Dim cornerY() As TextBox = {m_QuadY1, m_QuadY2, m_QuadY3, m_QuadY4}
        Dim i As Int32 = 0
        For i = 0 To 3
            ' The width field is tested again on each pass. The first bad corner or bad width
            ' stops the handler with one message.
            If Not Integer.TryParse(cornerX(i).Text, Nothing) Or Not Integer.TryParse(cornerY(i).Text, Nothing) Or Not Integer.TryParse(m_QuadWidth.Text, Nothing) Then
                MessageBox.Show("Please set all the text boxes filled")
                Return
            End If
        Next

        ' pos is sized to four elements here, as in OverlayDraw_Click, before the corners are
        ' written.
        ReDim overlayInfo.pos(3)
        For i = 0 To 3
            ' Corners go in the order typed, field 1 to pos(0) through field 4 to pos(3), so the
            ' operator's order decides how the sides join.
            overlayInfo.pos(i).x = System.Convert.ToInt32(cornerX(i).Text)
            overlayInfo.pos(i).y = System.Convert.ToInt32(cornerY(i).Text)
        Next
        overlayInfo.width = System.Convert.ToInt32(m_QuadWidth.Text)

        Dim color() As UInt64 = {&H0, &HFF, &HFF00, &HFF0000}       'RGB
        ' The check above does not cover color, so with none chosen the value the structure
        ' started with is sent.
        For i = 0 To 3
            If i = SelectQuadColor.SelectedIndex Then
                overlayInfo.color = color(i)
            End If
        Next

        ' Unlike the fixed quadrangle in OverlayDraw_Click, this one stores its handle in
        ' m_overlayHandle.
        nRet = RS_SDK.RS_AddOverlayQuadrangle(m_DeviceHandle, overlayInfo, m_overlayHandle)
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
            Return
        End If

        nRet = RS_SDK.RS_ShowOverlay(m_overlayHandle, True)
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
        End If
    End Sub

    ''' <summary>
    ''' This is the same action as ClearAllOverlays_Click, wired to a second button.
    ''' </summary>
    Private Sub ClearAllOverlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllOverlay.Click
        Dim nRet As Int32
        nRet = RS_SDK.RS_RemoveAllOverlay(m_DeviceHandle)
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
        End If
    End Sub

    ''' <summary>
    ''' Show All and Hide All act on every overlay of the device at once.
    ''' </summary>
    Private Sub ShowAlloverlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAlloverlay.Click, HideAlloverlay.Click
        Dim nRet As Int32
        ' One handler serves both buttons. sender Is ShowAlloverlay gives True for Show All and
        ' False for Hide All, so any other sender would hide.
        nRet = RS_SDK.RS_ShowAllOverlay(m_DeviceHandle, sender Is ShowAlloverlay)
        If nRet <> ERR_SUCCESS Then
            Dim errStr As String = ""
            RS_GetErrString(nRet, errStr)
            TxtBoxMSG.Text = errStr
        End If
    End Sub


End Class
