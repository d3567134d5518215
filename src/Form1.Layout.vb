Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TxtBoxMSG = New System.Windows.Forms.TextBox
        Me.PBViewWindow = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TxtBoxSerialNum = New System.Windows.Forms.TextBox
        Me.BtnExitDevice = New System.Windows.Forms.Button
        Me.BtnInitDevice = New System.Windows.Forms.Button
        Me.BtnInitSDK = New System.Windows.Forms.Button
        Me.TxtBoxFirmwareVer = New System.Windows.Forms.TextBox
        Me.TxtBoxProductName = New System.Windows.Forms.TextBox
        Me.CBDeviceIndex = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.customCaptH = New System.Windows.Forms.TextBox
        Me.customCaptY = New System.Windows.Forms.TextBox
        Me.customCaptW = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.customCaptX = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.btnTakeAuto = New System.Windows.Forms.Button
        Me.BtnManualCapture = New System.Windows.Forms.Button
        Me.BtnStopCapture = New System.Windows.Forms.Button
        Me.BtnCapture = New System.Windows.Forms.Button
        Me.CBCaptureCallback = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtBoxImageInfo = New System.Windows.Forms.TextBox
        Me.CBAutoCapture = New System.Windows.Forms.CheckBox
        Me.CBCaptureMode = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.BtnAdvCallback = New System.Windows.Forms.RadioButton
        Me.BtnCallback = New System.Windows.Forms.RadioButton
        Me.BtnDirectDraw = New System.Windows.Forms.RadioButton
        Me.TCTabDevice = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.SelfTest = New System.Windows.Forms.GroupBox
        Me.SelfTests = New System.Windows.Forms.Button
        Me.SelfTestType = New System.Windows.Forms.ComboBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.Calibration = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.TxtBoxSDKBuildData = New System.Windows.Forms.TextBox
        Me.TxtBoxSDKVersion = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TxtBoxHWVersion = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TxtBoxFWVersion = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TxtBoxSerialNo = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TxtboxPName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.btnIODisplayFile = New System.Windows.Forms.Button
        Me.btnIOResetLCD = New System.Windows.Forms.Button
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.btnIOPlay = New System.Windows.Forms.Button
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.btnStatusLEDOff = New System.Windows.Forms.Button
        Me.btnStatusLEDOn = New System.Windows.Forms.Button
        Me.CBStatusLED = New System.Windows.Forms.ComboBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.CBFingerLEDColor = New System.Windows.Forms.ComboBox
        Me.btnFingerLEDOff = New System.Windows.Forms.Button
        Me.btnFingerLEDOn = New System.Windows.Forms.Button
        Me.CBFingerLEDIdx = New System.Windows.Forms.ComboBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.btnEmit = New System.Windows.Forms.Button
        Me.CBBeep = New System.Windows.Forms.ComboBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.btnModeLEDOff = New System.Windows.Forms.Button
        Me.btnModeLEDOn = New System.Windows.Forms.Button
        Me.CBModeLED = New System.Windows.Forms.ComboBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.TextBoxKeyCallBack = New System.Windows.Forms.TextBox
        Me.CBKeyCallBack = New System.Windows.Forms.ComboBox
        Me.btnReadKey = New System.Windows.Forms.Button
        Me.TextBoxKeyStatus = New System.Windows.Forms.TextBox
        Me.btnKeyActivate = New System.Windows.Forms.Button
        Me.CBKey = New System.Windows.Forms.ComboBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.WriteLFDLevel = New System.Windows.Forms.Button
        Me.ReadLFDLevel = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.SelectLFDLevel = New System.Windows.Forms.ComboBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnWriteCaptureOptions = New System.Windows.Forms.Button
        Me.btnReadCaptureOptions = New System.Windows.Forms.Button
        Me.CKBPostContrast = New System.Windows.Forms.CheckBox
        Me.TxtBoxReductionLevel = New System.Windows.Forms.TextBox
        Me.CKBPostNoise = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.CKBAdContrastEnhance = New System.Windows.Forms.CheckBox
        Me.CKBAutoCalibration = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.CBAutoCaptureOption = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnRollCaptureOptionsWrite = New System.Windows.Forms.Button
        Me.btnRollCaptureOptionsRead = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtBoxRollTimeout = New System.Windows.Forms.TextBox
        Me.CBRollCaptureOptionsDirection = New System.Windows.Forms.ComboBox
        Me.CBRollCaptureOptionsProfile = New System.Windows.Forms.ComboBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.m_QuadWidth = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.m_QuadY4 = New System.Windows.Forms.TextBox
        Me.m_QuadY2 = New System.Windows.Forms.TextBox
        Me.m_QuadY3 = New System.Windows.Forms.TextBox
        Me.m_QuadY1 = New System.Windows.Forms.TextBox
        Me.SelectQuadColor = New System.Windows.Forms.ComboBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.m_QuadX4 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.m_QuadX2 = New System.Windows.Forms.TextBox
        Me.m_QuadX3 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.m_QuadX1 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.ShowQuadrangle = New System.Windows.Forms.Button
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.m_LineWidth = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.m_LineY2 = New System.Windows.Forms.TextBox
        Me.m_LineY1 = New System.Windows.Forms.TextBox
        Me.SelectLineColor = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.m_LineX2 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.m_LineX1 = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.ShowLine = New System.Windows.Forms.Button
        Me.ClearAllOverlay = New System.Windows.Forms.Button
        Me.ShowAlloverlay = New System.Windows.Forms.Button
        Me.HideAlloverlay = New System.Windows.Forms.Button
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.m_CrossWidth = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.m_CrossDY = New System.Windows.Forms.TextBox
        Me.m_CrossY = New System.Windows.Forms.TextBox
        Me.SelectCrossColor = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.m_CrossDX = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.m_CrossX = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.ShowCross = New System.Windows.Forms.Button
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.InsertText = New System.Windows.Forms.Label
        Me.m_Text = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.SelectTextSize = New System.Windows.Forms.ComboBox
        Me.m_TextY = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.m_TextX = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.SelectTextColor = New System.Windows.Forms.ComboBox
        Me.SelectTextAlign = New System.Windows.Forms.ComboBox
        Me.ShowText = New System.Windows.Forms.Button
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.SeqChec = New System.Windows.Forms.GroupBox
        Me.SeqCheckListBox = New System.Windows.Forms.CheckedListBox
        Me.GroupBox26 = New System.Windows.Forms.GroupBox
        Me.selCaptureDir = New System.Windows.Forms.ComboBox
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.segHeight = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.segWidth = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.setSegmentSize = New System.Windows.Forms.CheckBox
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.rightFingers = New System.Windows.Forms.CheckedListBox
        Me.leftFingers = New System.Windows.Forms.CheckedListBox
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.selMinFingerCount = New System.Windows.Forms.ComboBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.fileDialog = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.OverlayType = New System.Windows.Forms.ComboBox
        Me.OverlayColor = New System.Windows.Forms.ComboBox
        Me.OverlayDraw = New System.Windows.Forms.Button
        Me.ClearAllOverlays = New System.Windows.Forms.Button
        Me.Label52 = New System.Windows.Forms.Label
        Me.captureGuideMsg = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me.PBViewWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TCTabDevice.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SelfTest.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.SeqChec.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.SuspendLayout()
        'TxtBoxMSG
        Me.TxtBoxMSG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBoxMSG.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBoxMSG.Location = New System.Drawing.Point(18, 12)
        Me.TxtBoxMSG.Name = "TxtBoxMSG"
        Me.TxtBoxMSG.ReadOnly = True
        Me.TxtBoxMSG.Size = New System.Drawing.Size(774, 30)
        Me.TxtBoxMSG.TabIndex = 0
        Me.TxtBoxMSG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'PBViewWindow
        Me.PBViewWindow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBViewWindow.Location = New System.Drawing.Point(18, 56)
        Me.PBViewWindow.Name = "PBViewWindow"
        Me.PBViewWindow.Size = New System.Drawing.Size(496, 408)
        Me.PBViewWindow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBViewWindow.TabIndex = 1
        Me.PBViewWindow.TabStop = False
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.TxtBoxSerialNum)
        Me.GroupBox1.Controls.Add(Me.BtnExitDevice)
        Me.GroupBox1.Controls.Add(Me.BtnInitDevice)
        Me.GroupBox1.Controls.Add(Me.BtnInitSDK)
        Me.GroupBox1.Controls.Add(Me.TxtBoxFirmwareVer)
        Me.GroupBox1.Controls.Add(Me.TxtBoxProductName)
        Me.GroupBox1.Controls.Add(Me.CBDeviceIndex)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(520, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 115)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Device"
        'TxtBoxSerialNum
        Me.TxtBoxSerialNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBoxSerialNum.Location = New System.Drawing.Point(107, 54)
        Me.TxtBoxSerialNum.Name = "TxtBoxSerialNum"
        Me.TxtBoxSerialNum.ReadOnly = True
        Me.TxtBoxSerialNum.Size = New System.Drawing.Size(57, 21)
        Me.TxtBoxSerialNum.TabIndex = 6
        'BtnExitDevice
        Me.BtnExitDevice.Enabled = False
        Me.BtnExitDevice.Location = New System.Drawing.Point(175, 83)
        Me.BtnExitDevice.Name = "BtnExitDevice"
        Me.BtnExitDevice.Size = New System.Drawing.Size(85, 23)
        Me.BtnExitDevice.TabIndex = 5
        Me.BtnExitDevice.Text = "Exit Device"
        'BtnInitDevice
        Me.BtnInitDevice.Location = New System.Drawing.Point(175, 54)
        Me.BtnInitDevice.Name = "BtnInitDevice"
        Me.BtnInitDevice.Size = New System.Drawing.Size(85, 23)
        Me.BtnInitDevice.TabIndex = 4
        Me.BtnInitDevice.Text = "Init Device"
        'BtnInitSDK
        Me.BtnInitSDK.Location = New System.Drawing.Point(175, 24)
        Me.BtnInitSDK.Name = "BtnInitSDK"
        Me.BtnInitSDK.Size = New System.Drawing.Size(85, 23)
        Me.BtnInitSDK.TabIndex = 3
        Me.BtnInitSDK.Text = "Init SDK"
        'TxtBoxFirmwareVer
        Me.TxtBoxFirmwareVer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBoxFirmwareVer.Location = New System.Drawing.Point(14, 82)
        Me.TxtBoxFirmwareVer.Name = "TxtBoxFirmwareVer"
        Me.TxtBoxFirmwareVer.ReadOnly = True
        Me.TxtBoxFirmwareVer.Size = New System.Drawing.Size(150, 21)
        Me.TxtBoxFirmwareVer.TabIndex = 2
        'TxtBoxProductName
        Me.TxtBoxProductName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBoxProductName.Location = New System.Drawing.Point(14, 54)
        Me.TxtBoxProductName.Name = "TxtBoxProductName"
        Me.TxtBoxProductName.ReadOnly = True
        Me.TxtBoxProductName.Size = New System.Drawing.Size(85, 21)
        Me.TxtBoxProductName.TabIndex = 1
        'CBDeviceIndex
        Me.CBDeviceIndex.Enabled = False
        Me.CBDeviceIndex.Location = New System.Drawing.Point(14, 24)
        Me.CBDeviceIndex.Name = "CBDeviceIndex"
        Me.CBDeviceIndex.Size = New System.Drawing.Size(150, 23)
        Me.CBDeviceIndex.TabIndex = 0
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.customCaptH)
        Me.GroupBox2.Controls.Add(Me.customCaptY)
        Me.GroupBox2.Controls.Add(Me.customCaptW)
        Me.GroupBox2.Controls.Add(Me.Label51)
        Me.GroupBox2.Controls.Add(Me.Label50)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.customCaptX)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.Label47)
        Me.GroupBox2.Controls.Add(Me.btnTakeAuto)
        Me.GroupBox2.Controls.Add(Me.BtnManualCapture)
        Me.GroupBox2.Controls.Add(Me.BtnStopCapture)
        Me.GroupBox2.Controls.Add(Me.BtnCapture)
        Me.GroupBox2.Controls.Add(Me.CBCaptureCallback)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.TxtBoxImageInfo)
        Me.GroupBox2.Controls.Add(Me.CBAutoCapture)
        Me.GroupBox2.Controls.Add(Me.CBCaptureMode)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(520, 166)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(272, 179)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Capture"
        'customCaptH
        Me.customCaptH.Location = New System.Drawing.Point(205, 156)
        Me.customCaptH.Name = "customCaptH"
        Me.customCaptH.Size = New System.Drawing.Size(41, 21)
        Me.customCaptH.TabIndex = 20
        'customCaptY
        Me.customCaptY.Location = New System.Drawing.Point(205, 132)
        Me.customCaptY.Name = "customCaptY"
        Me.customCaptY.Size = New System.Drawing.Size(41, 21)
        Me.customCaptY.TabIndex = 19
        'customCaptW
        Me.customCaptW.Location = New System.Drawing.Point(140, 156)
        Me.customCaptW.Name = "customCaptW"
        Me.customCaptW.Size = New System.Drawing.Size(41, 21)
        Me.customCaptW.TabIndex = 18
        'Label51
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(184, 159)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(23, 15)
        Me.Label51.TabIndex = 17
        Me.Label51.Text = "h : "
        'Label50
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(118, 156)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(25, 15)
        Me.Label50.TabIndex = 15
        Me.Label50.Text = "w : "
        'Label49
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(187, 135)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(21, 15)
        Me.Label49.TabIndex = 13
        Me.Label49.Text = "y : "
        'customCaptX
        Me.customCaptX.Location = New System.Drawing.Point(140, 132)
        Me.customCaptX.Name = "customCaptX"
        Me.customCaptX.Size = New System.Drawing.Size(41, 21)
        Me.customCaptX.TabIndex = 12
        'Label48
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(122, 135)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(21, 15)
        Me.Label48.TabIndex = 11
        Me.Label48.Text = "x : "
        'Label47
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 135)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(109, 15)
        Me.Label47.TabIndex = 10
        Me.Label47.Text = "Custom Capt. Size"
        'btnTakeAuto
        Me.btnTakeAuto.Enabled = False
        Me.btnTakeAuto.Location = New System.Drawing.Point(175, 99)
        Me.btnTakeAuto.Name = "btnTakeAuto"
        Me.btnTakeAuto.Size = New System.Drawing.Size(87, 23)
        Me.btnTakeAuto.TabIndex = 9
        Me.btnTakeAuto.Text = "Take Auto"
        Me.btnTakeAuto.UseVisualStyleBackColor = True
        'BtnManualCapture
        Me.BtnManualCapture.Enabled = False
        Me.BtnManualCapture.Location = New System.Drawing.Point(175, 72)
        Me.BtnManualCapture.Name = "BtnManualCapture"
        Me.BtnManualCapture.Size = New System.Drawing.Size(85, 23)
        Me.BtnManualCapture.TabIndex = 8
        Me.BtnManualCapture.Text = "Take Manual"
        'BtnStopCapture
        Me.BtnStopCapture.Enabled = False
        Me.BtnStopCapture.Location = New System.Drawing.Point(175, 44)
        Me.BtnStopCapture.Name = "BtnStopCapture"
        Me.BtnStopCapture.Size = New System.Drawing.Size(85, 23)
        Me.BtnStopCapture.TabIndex = 7
        Me.BtnStopCapture.Text = "Stop"
        'BtnCapture
        Me.BtnCapture.Enabled = False
        Me.BtnCapture.Location = New System.Drawing.Point(175, 16)
        Me.BtnCapture.Name = "BtnCapture"
        Me.BtnCapture.Size = New System.Drawing.Size(85, 23)
        Me.BtnCapture.TabIndex = 6
        Me.BtnCapture.Text = "Start"
        'CBCaptureCallback
        Me.CBCaptureCallback.Items.AddRange(New Object() {"None", "Save", "Enlarge", "Segment", "Segment & Save", "Sequence Check"})
        Me.CBCaptureCallback.Location = New System.Drawing.Point(74, 101)
        Me.CBCaptureCallback.Name = "CBCaptureCallback"
        Me.CBCaptureCallback.Size = New System.Drawing.Size(95, 23)
        Me.CBCaptureCallback.TabIndex = 5
        'Label2
        Me.Label2.Location = New System.Drawing.Point(13, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Callback"
        'TxtBoxImageInfo
        Me.TxtBoxImageInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBoxImageInfo.Location = New System.Drawing.Point(74, 72)
        Me.TxtBoxImageInfo.Name = "TxtBoxImageInfo"
        Me.TxtBoxImageInfo.ReadOnly = True
        Me.TxtBoxImageInfo.Size = New System.Drawing.Size(92, 21)
        Me.TxtBoxImageInfo.TabIndex = 3
        'CBAutoCapture
        Me.CBAutoCapture.Location = New System.Drawing.Point(74, 43)
        Me.CBAutoCapture.Name = "CBAutoCapture"
        Me.CBAutoCapture.Size = New System.Drawing.Size(104, 24)
        Me.CBAutoCapture.TabIndex = 2
        Me.CBAutoCapture.Text = "Auto"
        'CBCaptureMode
        Me.CBCaptureMode.Items.AddRange(New Object() {"Disabled", "Roll", "Flat Single", "Flat Two", "Flat Four(L)", "Flat Four(R)", "Flat Palm(L)", "Flat Palm(R)", "Flat Single(Ex)", "Flat Two(Ex)", "Side Palm(L)", "Side Palm(R)", "Writer's Palm(L)", "Writer's Palm(R)", "Custom(Flat)"})
        Me.CBCaptureMode.Location = New System.Drawing.Point(74, 16)
        Me.CBCaptureMode.Name = "CBCaptureMode"
        Me.CBCaptureMode.Size = New System.Drawing.Size(95, 23)
        Me.CBCaptureMode.TabIndex = 1
        'Label1
        Me.Label1.Location = New System.Drawing.Point(13, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Mode"
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.BtnAdvCallback)
        Me.GroupBox3.Controls.Add(Me.BtnCallback)
        Me.GroupBox3.Controls.Add(Me.BtnDirectDraw)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(520, 343)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(272, 71)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Preview"
        'BtnAdvCallback
        Me.BtnAdvCallback.AutoSize = True
        Me.BtnAdvCallback.Location = New System.Drawing.Point(171, 31)
        Me.BtnAdvCallback.Name = "BtnAdvCallback"
        Me.BtnAdvCallback.Size = New System.Drawing.Size(92, 19)
        Me.BtnAdvCallback.TabIndex = 12
        Me.BtnAdvCallback.TabStop = True
        Me.BtnAdvCallback.Text = "AdvCallback"
        Me.BtnAdvCallback.UseVisualStyleBackColor = True
        'BtnCallback
        Me.BtnCallback.AutoSize = True
        Me.BtnCallback.Location = New System.Drawing.Point(82, 31)
        Me.BtnCallback.Name = "BtnCallback"
        Me.BtnCallback.Size = New System.Drawing.Size(73, 19)
        Me.BtnCallback.TabIndex = 11
        Me.BtnCallback.TabStop = True
        Me.BtnCallback.Text = "Callback"
        Me.BtnCallback.UseVisualStyleBackColor = True
        'BtnDirectDraw
        Me.BtnDirectDraw.AutoSize = True
        Me.BtnDirectDraw.Location = New System.Drawing.Point(12, 31)
        Me.BtnDirectDraw.Name = "BtnDirectDraw"
        Me.BtnDirectDraw.Size = New System.Drawing.Size(57, 19)
        Me.BtnDirectDraw.TabIndex = 10
        Me.BtnDirectDraw.TabStop = True
        Me.BtnDirectDraw.Text = "Direct"
        Me.BtnDirectDraw.UseVisualStyleBackColor = True
        'TCTabDevice
        Me.TCTabDevice.Controls.Add(Me.TabPage1)
        Me.TCTabDevice.Controls.Add(Me.TabPage2)
        Me.TCTabDevice.Controls.Add(Me.TabPage3)
        Me.TCTabDevice.Controls.Add(Me.TabPage4)
        Me.TCTabDevice.Controls.Add(Me.TabPage5)
        Me.TCTabDevice.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TCTabDevice.Location = New System.Drawing.Point(18, 511)
        Me.TCTabDevice.Name = "TCTabDevice"
        Me.TCTabDevice.SelectedIndex = 0
        Me.TCTabDevice.Size = New System.Drawing.Size(770, 248)
        Me.TCTabDevice.TabIndex = 6
        'TabPage1
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.SelfTest)
        Me.TabPage1.Controls.Add(Me.GroupBox15)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(762, 220)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Device"
        Me.TabPage1.UseVisualStyleBackColor = True
        'SelfTest
        Me.SelfTest.Controls.Add(Me.SelfTests)
        Me.SelfTest.Controls.Add(Me.SelfTestType)
        Me.SelfTest.Location = New System.Drawing.Point(278, 11)
        Me.SelfTest.Name = "SelfTest"
        Me.SelfTest.Size = New System.Drawing.Size(231, 60)
        Me.SelfTest.TabIndex = 3
        Me.SelfTest.TabStop = False
        Me.SelfTest.Text = "SelfTest"
        'SelfTests
        Me.SelfTests.Location = New System.Drawing.Point(128, 23)
        Me.SelfTests.Name = "SelfTests"
        Me.SelfTests.Size = New System.Drawing.Size(85, 23)
        Me.SelfTests.TabIndex = 10
        Me.SelfTests.Text = "Run"
        'SelfTestType
        Me.SelfTestType.Items.AddRange(New Object() {"Illumination", "Dirt"})
        Me.SelfTestType.Location = New System.Drawing.Point(15, 23)
        Me.SelfTestType.Name = "SelfTestType"
        Me.SelfTestType.Size = New System.Drawing.Size(95, 23)
        Me.SelfTestType.TabIndex = 10
        'GroupBox15
        Me.GroupBox15.Controls.Add(Me.Calibration)
        Me.GroupBox15.Controls.Add(Me.Button17)
        Me.GroupBox15.Location = New System.Drawing.Point(549, 11)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(199, 196)
        Me.GroupBox15.TabIndex = 2
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Misc."
        'Calibration
        Me.Calibration.Location = New System.Drawing.Point(6, 50)
        Me.Calibration.Name = "Calibration"
        Me.Calibration.Size = New System.Drawing.Size(187, 23)
        Me.Calibration.TabIndex = 1
        Me.Calibration.Text = "Calibrate"
        Me.Calibration.UseVisualStyleBackColor = True
        'Button17
        Me.Button17.Location = New System.Drawing.Point(6, 21)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(187, 23)
        Me.Button17.TabIndex = 0
        Me.Button17.Text = "Firmware Upgrade"
        Me.Button17.UseVisualStyleBackColor = True
        'GroupBox5
        Me.GroupBox5.Controls.Add(Me.TxtBoxSDKBuildData)
        Me.GroupBox5.Controls.Add(Me.TxtBoxSDKVersion)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.TxtBoxHWVersion)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.TxtBoxFWVersion)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.TxtBoxSerialNo)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.TxtboxPName)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(9, 11)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(248, 196)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Device"
        'TxtBoxSDKBuildData
        Me.TxtBoxSDKBuildData.BackColor = System.Drawing.SystemColors.HighlightText
        Me.TxtBoxSDKBuildData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBoxSDKBuildData.Location = New System.Drawing.Point(150, 158)
        Me.TxtBoxSDKBuildData.Name = "TxtBoxSDKBuildData"
        Me.TxtBoxSDKBuildData.ReadOnly = True
        Me.TxtBoxSDKBuildData.Size = New System.Drawing.Size(75, 21)
        Me.TxtBoxSDKBuildData.TabIndex = 11
        'TxtBoxSDKVersion
        Me.TxtBoxSDKVersion.BackColor = System.Drawing.SystemColors.HighlightText
        Me.TxtBoxSDKVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBoxSDKVersion.Location = New System.Drawing.Point(93, 158)
        Me.TxtBoxSDKVersion.Name = "TxtBoxSDKVersion"
        Me.TxtBoxSDKVersion.ReadOnly = True
        Me.TxtBoxSDKVersion.Size = New System.Drawing.Size(54, 21)
        Me.TxtBoxSDKVersion.TabIndex = 10
        'Label9
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(10, 161)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 18)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "SDK Version"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'TxtBoxHWVersion
        Me.TxtBoxHWVersion.BackColor = System.Drawing.SystemColors.HighlightText
        Me.TxtBoxHWVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBoxHWVersion.Location = New System.Drawing.Point(93, 123)
        Me.TxtBoxHWVersion.Name = "TxtBoxHWVersion"
        Me.TxtBoxHWVersion.ReadOnly = True
        Me.TxtBoxHWVersion.Size = New System.Drawing.Size(135, 21)
        Me.TxtBoxHWVersion.TabIndex = 8
        'Label8
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 126)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 15)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Hardware"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'TxtBoxFWVersion
        Me.TxtBoxFWVersion.BackColor = System.Drawing.SystemColors.HighlightText
        Me.TxtBoxFWVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBoxFWVersion.Location = New System.Drawing.Point(93, 88)
        Me.TxtBoxFWVersion.Name = "TxtBoxFWVersion"
        Me.TxtBoxFWVersion.ReadOnly = True
        Me.TxtBoxFWVersion.Size = New System.Drawing.Size(135, 21)
        Me.TxtBoxFWVersion.TabIndex = 6
        'Label7
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 15)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Firmware"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'TxtBoxSerialNo
        Me.TxtBoxSerialNo.BackColor = System.Drawing.SystemColors.HighlightText
        Me.TxtBoxSerialNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBoxSerialNo.Location = New System.Drawing.Point(93, 53)
        Me.TxtBoxSerialNo.Name = "TxtBoxSerialNo"
        Me.TxtBoxSerialNo.ReadOnly = True
        Me.TxtBoxSerialNo.Size = New System.Drawing.Size(135, 21)
        Me.TxtBoxSerialNo.TabIndex = 4
        'Label6
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 15)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Serial"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'TxtboxPName
        Me.TxtboxPName.BackColor = System.Drawing.SystemColors.HighlightText
        Me.TxtboxPName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtboxPName.Location = New System.Drawing.Point(93, 18)
        Me.TxtboxPName.Name = "TxtboxPName"
        Me.TxtboxPName.ReadOnly = True
        Me.TxtboxPName.Size = New System.Drawing.Size(135, 21)
        Me.TxtboxPName.TabIndex = 2
        'Label5
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Model"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'TabPage2
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.GroupBox14)
        Me.TabPage2.Controls.Add(Me.GroupBox13)
        Me.TabPage2.Controls.Add(Me.GroupBox12)
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(762, 220)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "IO"
        Me.TabPage2.UseVisualStyleBackColor = True
        'GroupBox14
        Me.GroupBox14.Controls.Add(Me.btnIODisplayFile)
        Me.GroupBox14.Controls.Add(Me.btnIOResetLCD)
        Me.GroupBox14.Location = New System.Drawing.Point(523, 126)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(233, 88)
        Me.GroupBox14.TabIndex = 6
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "LCD(RS-F)"
        'btnIODisplayFile
        Me.btnIODisplayFile.Location = New System.Drawing.Point(104, 52)
        Me.btnIODisplayFile.Name = "btnIODisplayFile"
        Me.btnIODisplayFile.Size = New System.Drawing.Size(119, 23)
        Me.btnIODisplayFile.TabIndex = 2
        Me.btnIODisplayFile.Text = "Display File Data"
        Me.btnIODisplayFile.UseVisualStyleBackColor = True
        'btnIOResetLCD
        Me.btnIOResetLCD.Location = New System.Drawing.Point(104, 23)
        Me.btnIOResetLCD.Name = "btnIOResetLCD"
        Me.btnIOResetLCD.Size = New System.Drawing.Size(119, 23)
        Me.btnIOResetLCD.TabIndex = 1
        Me.btnIOResetLCD.Text = "Reset LCD"
        Me.btnIOResetLCD.UseVisualStyleBackColor = True
        'GroupBox13
        Me.GroupBox13.Controls.Add(Me.btnIOPlay)
        Me.GroupBox13.Location = New System.Drawing.Point(523, 67)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(233, 53)
        Me.GroupBox13.TabIndex = 5
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Wave"
        'btnIOPlay
        Me.btnIOPlay.Location = New System.Drawing.Point(133, 19)
        Me.btnIOPlay.Name = "btnIOPlay"
        Me.btnIOPlay.Size = New System.Drawing.Size(90, 23)
        Me.btnIOPlay.TabIndex = 1
        Me.btnIOPlay.Text = "Play"
        Me.btnIOPlay.UseVisualStyleBackColor = True
        'GroupBox12
        Me.GroupBox12.Controls.Add(Me.btnStatusLEDOff)
        Me.GroupBox12.Controls.Add(Me.btnStatusLEDOn)
        Me.GroupBox12.Controls.Add(Me.CBStatusLED)
        Me.GroupBox12.Location = New System.Drawing.Point(246, 159)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(271, 55)
        Me.GroupBox12.TabIndex = 4
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Status LED(RS-D)"
        'btnStatusLEDOff
        Me.btnStatusLEDOff.Location = New System.Drawing.Point(203, 19)
        Me.btnStatusLEDOff.Name = "btnStatusLEDOff"
        Me.btnStatusLEDOff.Size = New System.Drawing.Size(50, 23)
        Me.btnStatusLEDOff.TabIndex = 2
        Me.btnStatusLEDOff.Text = "Off"
        Me.btnStatusLEDOff.UseVisualStyleBackColor = True
        'btnStatusLEDOn
        Me.btnStatusLEDOn.Location = New System.Drawing.Point(147, 19)
        Me.btnStatusLEDOn.Name = "btnStatusLEDOn"
        Me.btnStatusLEDOn.Size = New System.Drawing.Size(50, 23)
        Me.btnStatusLEDOn.TabIndex = 1
        Me.btnStatusLEDOn.Text = "On"
        Me.btnStatusLEDOn.UseVisualStyleBackColor = True
        'CBStatusLED
        Me.CBStatusLED.FormattingEnabled = True
        Me.CBStatusLED.Items.AddRange(New Object() {"Green", "Red", "Yellow"})
        Me.CBStatusLED.Location = New System.Drawing.Point(6, 20)
        Me.CBStatusLED.Name = "CBStatusLED"
        Me.CBStatusLED.Size = New System.Drawing.Size(121, 23)
        Me.CBStatusLED.TabIndex = 0
        'GroupBox11
        Me.GroupBox11.Controls.Add(Me.CBFingerLEDColor)
        Me.GroupBox11.Controls.Add(Me.btnFingerLEDOff)
        Me.GroupBox11.Controls.Add(Me.btnFingerLEDOn)
        Me.GroupBox11.Controls.Add(Me.CBFingerLEDIdx)
        Me.GroupBox11.Location = New System.Drawing.Point(246, 67)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(271, 86)
        Me.GroupBox11.TabIndex = 3
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Finger LED(RS-10)"
        'CBFingerLEDColor
        Me.CBFingerLEDColor.FormattingEnabled = True
        Me.CBFingerLEDColor.Items.AddRange(New Object() {"Green", "Red", "Yellow"})
        Me.CBFingerLEDColor.Location = New System.Drawing.Point(6, 49)
        Me.CBFingerLEDColor.Name = "CBFingerLEDColor"
        Me.CBFingerLEDColor.Size = New System.Drawing.Size(121, 23)
        Me.CBFingerLEDColor.TabIndex = 6
        'btnFingerLEDOff
        Me.btnFingerLEDOff.Location = New System.Drawing.Point(203, 19)
        Me.btnFingerLEDOff.Name = "btnFingerLEDOff"
        Me.btnFingerLEDOff.Size = New System.Drawing.Size(50, 23)
        Me.btnFingerLEDOff.TabIndex = 5
        Me.btnFingerLEDOff.Text = "Off"
        Me.btnFingerLEDOff.UseVisualStyleBackColor = True
        'btnFingerLEDOn
        Me.btnFingerLEDOn.Location = New System.Drawing.Point(147, 19)
        Me.btnFingerLEDOn.Name = "btnFingerLEDOn"
        Me.btnFingerLEDOn.Size = New System.Drawing.Size(50, 23)
        Me.btnFingerLEDOn.TabIndex = 4
        Me.btnFingerLEDOn.Text = "On"
        Me.btnFingerLEDOn.UseVisualStyleBackColor = True
        'CBFingerLEDIdx
        Me.CBFingerLEDIdx.FormattingEnabled = True
        Me.CBFingerLEDIdx.Items.AddRange(New Object() {"All", "Little(L)", "Ring(L)", "Middle(L)", "Index(L)", "Thumb(L)", "Thumb(R)", "Index(R)", "Middle(R)", "Ring(R)", "Little(R)"})
        Me.CBFingerLEDIdx.Location = New System.Drawing.Point(6, 20)
        Me.CBFingerLEDIdx.Name = "CBFingerLEDIdx"
        Me.CBFingerLEDIdx.Size = New System.Drawing.Size(121, 23)
        Me.CBFingerLEDIdx.TabIndex = 3
        'GroupBox9
        Me.GroupBox9.Controls.Add(Me.btnEmit)
        Me.GroupBox9.Controls.Add(Me.CBBeep)
        Me.GroupBox9.Location = New System.Drawing.Point(523, 6)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(233, 55)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Beep"
        'btnEmit
        Me.btnEmit.Location = New System.Drawing.Point(133, 19)
        Me.btnEmit.Name = "btnEmit"
        Me.btnEmit.Size = New System.Drawing.Size(90, 23)
        Me.btnEmit.TabIndex = 1
        Me.btnEmit.Text = "Emit"
        Me.btnEmit.UseVisualStyleBackColor = True
        'CBBeep
        Me.CBBeep.FormattingEnabled = True
        Me.CBBeep.Items.AddRange(New Object() {"None", "Beep1", "Beep2"})
        Me.CBBeep.Location = New System.Drawing.Point(6, 20)
        Me.CBBeep.Name = "CBBeep"
        Me.CBBeep.Size = New System.Drawing.Size(121, 23)
        Me.CBBeep.TabIndex = 0
        'GroupBox8
        Me.GroupBox8.Controls.Add(Me.btnModeLEDOff)
        Me.GroupBox8.Controls.Add(Me.btnModeLEDOn)
        Me.GroupBox8.Controls.Add(Me.CBModeLED)
        Me.GroupBox8.Location = New System.Drawing.Point(246, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(271, 55)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Mode LED(RS-10)"
        'btnModeLEDOff
        Me.btnModeLEDOff.Location = New System.Drawing.Point(203, 19)
        Me.btnModeLEDOff.Name = "btnModeLEDOff"
        Me.btnModeLEDOff.Size = New System.Drawing.Size(50, 23)
        Me.btnModeLEDOff.TabIndex = 2
        Me.btnModeLEDOff.Text = "Off"
        Me.btnModeLEDOff.UseVisualStyleBackColor = True
        'btnModeLEDOn
        Me.btnModeLEDOn.Location = New System.Drawing.Point(147, 19)
        Me.btnModeLEDOn.Name = "btnModeLEDOn"
        Me.btnModeLEDOn.Size = New System.Drawing.Size(50, 23)
        Me.btnModeLEDOn.TabIndex = 1
        Me.btnModeLEDOn.Text = "On"
        Me.btnModeLEDOn.UseVisualStyleBackColor = True
        'CBModeLED
        Me.CBModeLED.FormattingEnabled = True
        Me.CBModeLED.Items.AddRange(New Object() {"All", "Left", "Right", "Thumb", "Roll", "Power LED"})
        Me.CBModeLED.Location = New System.Drawing.Point(6, 20)
        Me.CBModeLED.Name = "CBModeLED"
        Me.CBModeLED.Size = New System.Drawing.Size(121, 23)
        Me.CBModeLED.TabIndex = 0
        'GroupBox7
        Me.GroupBox7.Controls.Add(Me.GroupBox10)
        Me.GroupBox7.Controls.Add(Me.btnReadKey)
        Me.GroupBox7.Controls.Add(Me.TextBoxKeyStatus)
        Me.GroupBox7.Controls.Add(Me.btnKeyActivate)
        Me.GroupBox7.Controls.Add(Me.CBKey)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(234, 208)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Key"
        'GroupBox10
        Me.GroupBox10.Controls.Add(Me.TextBoxKeyCallBack)
        Me.GroupBox10.Controls.Add(Me.CBKeyCallBack)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 88)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(214, 81)
        Me.GroupBox10.TabIndex = 4
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Callback"
        'TextBoxKeyCallBack
        Me.TextBoxKeyCallBack.Location = New System.Drawing.Point(6, 49)
        Me.TextBoxKeyCallBack.Name = "TextBoxKeyCallBack"
        Me.TextBoxKeyCallBack.ReadOnly = True
        Me.TextBoxKeyCallBack.Size = New System.Drawing.Size(190, 21)
        Me.TextBoxKeyCallBack.TabIndex = 1
        'CBKeyCallBack
        Me.CBKeyCallBack.FormattingEnabled = True
        Me.CBKeyCallBack.Items.AddRange(New Object() {"None", "Print", "Beep"})
        Me.CBKeyCallBack.Location = New System.Drawing.Point(6, 20)
        Me.CBKeyCallBack.Name = "CBKeyCallBack"
        Me.CBKeyCallBack.Size = New System.Drawing.Size(121, 23)
        Me.CBKeyCallBack.TabIndex = 0
        'btnReadKey
        Me.btnReadKey.Location = New System.Drawing.Point(133, 48)
        Me.btnReadKey.Name = "btnReadKey"
        Me.btnReadKey.Size = New System.Drawing.Size(90, 23)
        Me.btnReadKey.TabIndex = 3
        Me.btnReadKey.Text = "Read Key"
        Me.btnReadKey.UseVisualStyleBackColor = True
        'TextBoxKeyStatus
        Me.TextBoxKeyStatus.Location = New System.Drawing.Point(6, 49)
        Me.TextBoxKeyStatus.Name = "TextBoxKeyStatus"
        Me.TextBoxKeyStatus.ReadOnly = True
        Me.TextBoxKeyStatus.Size = New System.Drawing.Size(121, 21)
        Me.TextBoxKeyStatus.TabIndex = 2
        'btnKeyActivate
        Me.btnKeyActivate.Location = New System.Drawing.Point(133, 19)
        Me.btnKeyActivate.Name = "btnKeyActivate"
        Me.btnKeyActivate.Size = New System.Drawing.Size(90, 23)
        Me.btnKeyActivate.TabIndex = 1
        Me.btnKeyActivate.Text = "Activate"
        Me.btnKeyActivate.UseVisualStyleBackColor = True
        'CBKey
        Me.CBKey.FormattingEnabled = True
        Me.CBKey.Items.AddRange(New Object() {"None", "Play", "Stop", "Left", "Right", "Up", "Down", "Foot", "All"})
        Me.CBKey.Location = New System.Drawing.Point(6, 20)
        Me.CBKey.Name = "CBKey"
        Me.CBKey.Size = New System.Drawing.Size(121, 23)
        Me.CBKey.TabIndex = 0
        'TabPage3
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.Controls.Add(Me.GroupBox16)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(762, 220)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Option"
        Me.TabPage3.UseVisualStyleBackColor = True
        'GroupBox16
        Me.GroupBox16.Controls.Add(Me.WriteLFDLevel)
        Me.GroupBox16.Controls.Add(Me.ReadLFDLevel)
        Me.GroupBox16.Controls.Add(Me.Label16)
        Me.GroupBox16.Controls.Add(Me.SelectLFDLevel)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 124)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(352, 90)
        Me.GroupBox16.TabIndex = 8
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "LFD Option(for G1)"
        'WriteLFDLevel
        Me.WriteLFDLevel.Location = New System.Drawing.Point(238, 46)
        Me.WriteLFDLevel.Name = "WriteLFDLevel"
        Me.WriteLFDLevel.Size = New System.Drawing.Size(88, 23)
        Me.WriteLFDLevel.TabIndex = 7
        Me.WriteLFDLevel.Text = "Write"
        Me.WriteLFDLevel.UseVisualStyleBackColor = True
        'ReadLFDLevel
        Me.ReadLFDLevel.Location = New System.Drawing.Point(238, 16)
        Me.ReadLFDLevel.Name = "ReadLFDLevel"
        Me.ReadLFDLevel.Size = New System.Drawing.Size(88, 23)
        Me.ReadLFDLevel.TabIndex = 6
        Me.ReadLFDLevel.Text = "Read"
        Me.ReadLFDLevel.UseVisualStyleBackColor = True
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(13, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 15)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "LFD Level"
        'SelectLFDLevel
        Me.SelectLFDLevel.FormattingEnabled = True
        Me.SelectLFDLevel.Items.AddRange(New Object() {"OFF", "Level 1", "Level 2", "Level 3", "Level 4", "Level 5", "Level 6"})
        Me.SelectLFDLevel.Location = New System.Drawing.Point(97, 17)
        Me.SelectLFDLevel.Name = "SelectLFDLevel"
        Me.SelectLFDLevel.Size = New System.Drawing.Size(121, 23)
        Me.SelectLFDLevel.TabIndex = 0
        'GroupBox6
        Me.GroupBox6.Controls.Add(Me.btnWriteCaptureOptions)
        Me.GroupBox6.Controls.Add(Me.btnReadCaptureOptions)
        Me.GroupBox6.Controls.Add(Me.CKBPostContrast)
        Me.GroupBox6.Controls.Add(Me.TxtBoxReductionLevel)
        Me.GroupBox6.Controls.Add(Me.CKBPostNoise)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.CKBAdContrastEnhance)
        Me.GroupBox6.Controls.Add(Me.CKBAutoCalibration)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.CBAutoCaptureOption)
        Me.GroupBox6.Location = New System.Drawing.Point(364, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(392, 208)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Other Capture Options"
        'btnWriteCaptureOptions
        Me.btnWriteCaptureOptions.Location = New System.Drawing.Point(287, 57)
        Me.btnWriteCaptureOptions.Name = "btnWriteCaptureOptions"
        Me.btnWriteCaptureOptions.Size = New System.Drawing.Size(88, 23)
        Me.btnWriteCaptureOptions.TabIndex = 12
        Me.btnWriteCaptureOptions.Text = "Write"
        Me.btnWriteCaptureOptions.UseVisualStyleBackColor = True
        'btnReadCaptureOptions
        Me.btnReadCaptureOptions.Location = New System.Drawing.Point(287, 27)
        Me.btnReadCaptureOptions.Name = "btnReadCaptureOptions"
        Me.btnReadCaptureOptions.Size = New System.Drawing.Size(88, 23)
        Me.btnReadCaptureOptions.TabIndex = 11
        Me.btnReadCaptureOptions.Text = "Read"
        Me.btnReadCaptureOptions.UseVisualStyleBackColor = True
        'CKBPostContrast
        Me.CKBPostContrast.AutoSize = True
        Me.CKBPostContrast.Location = New System.Drawing.Point(298, 121)
        Me.CKBPostContrast.Name = "CKBPostContrast"
        Me.CKBPostContrast.Size = New System.Drawing.Size(73, 19)
        Me.CKBPostContrast.TabIndex = 10
        Me.CKBPostContrast.Text = "Contrast"
        Me.CKBPostContrast.UseVisualStyleBackColor = True
        'TxtBoxReductionLevel
        Me.TxtBoxReductionLevel.Location = New System.Drawing.Point(196, 119)
        Me.TxtBoxReductionLevel.Name = "TxtBoxReductionLevel"
        Me.TxtBoxReductionLevel.Size = New System.Drawing.Size(92, 21)
        Me.TxtBoxReductionLevel.TabIndex = 9
        Me.TxtBoxReductionLevel.Text = "100"
        'CKBPostNoise
        Me.CKBPostNoise.AutoSize = True
        Me.CKBPostNoise.Location = New System.Drawing.Point(136, 121)
        Me.CKBPostNoise.Name = "CKBPostNoise"
        Me.CKBPostNoise.Size = New System.Drawing.Size(59, 19)
        Me.CKBPostNoise.TabIndex = 8
        Me.CKBPostNoise.Text = "Noise"
        Me.CKBPostNoise.UseVisualStyleBackColor = True
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 122)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(98, 15)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Post Processing"
        'CKBAdContrastEnhance
        Me.CKBAdContrastEnhance.AutoSize = True
        Me.CKBAdContrastEnhance.Location = New System.Drawing.Point(9, 91)
        Me.CKBAdContrastEnhance.Name = "CKBAdContrastEnhance"
        Me.CKBAdContrastEnhance.Size = New System.Drawing.Size(209, 19)
        Me.CKBAdContrastEnhance.TabIndex = 5
        Me.CKBAdContrastEnhance.Text = "Advanced Contrast Enhancement"
        Me.CKBAdContrastEnhance.UseVisualStyleBackColor = True
        'CKBAutoCalibration
        Me.CKBAutoCalibration.AutoSize = True
        Me.CKBAutoCalibration.Location = New System.Drawing.Point(9, 60)
        Me.CKBAutoCalibration.Name = "CKBAutoCalibration"
        Me.CKBAutoCalibration.Size = New System.Drawing.Size(113, 19)
        Me.CKBAutoCalibration.TabIndex = 3
        Me.CKBAutoCalibration.Text = "Auto Calibration"
        Me.CKBAutoCalibration.UseVisualStyleBackColor = True
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 31)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 15)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Auto Capture"
        'CBAutoCaptureOption
        Me.CBAutoCaptureOption.FormattingEnabled = True
        Me.CBAutoCaptureOption.Items.AddRange(New Object() {"Normal", "High", "Higher", "Strict", "Disabled"})
        Me.CBAutoCaptureOption.Location = New System.Drawing.Point(136, 28)
        Me.CBAutoCaptureOption.Name = "CBAutoCaptureOption"
        Me.CBAutoCaptureOption.Size = New System.Drawing.Size(121, 23)
        Me.CBAutoCaptureOption.TabIndex = 0
        'GroupBox4
        Me.GroupBox4.Controls.Add(Me.btnRollCaptureOptionsWrite)
        Me.GroupBox4.Controls.Add(Me.btnRollCaptureOptionsRead)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.TxtBoxRollTimeout)
        Me.GroupBox4.Controls.Add(Me.CBRollCaptureOptionsDirection)
        Me.GroupBox4.Controls.Add(Me.CBRollCaptureOptionsProfile)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(352, 112)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Roll Capture Options"
        'btnRollCaptureOptionsWrite
        Me.btnRollCaptureOptionsWrite.Location = New System.Drawing.Point(238, 46)
        Me.btnRollCaptureOptionsWrite.Name = "btnRollCaptureOptionsWrite"
        Me.btnRollCaptureOptionsWrite.Size = New System.Drawing.Size(88, 23)
        Me.btnRollCaptureOptionsWrite.TabIndex = 7
        Me.btnRollCaptureOptionsWrite.Text = "Write"
        Me.btnRollCaptureOptionsWrite.UseVisualStyleBackColor = True
        'btnRollCaptureOptionsRead
        Me.btnRollCaptureOptionsRead.Location = New System.Drawing.Point(238, 16)
        Me.btnRollCaptureOptionsRead.Name = "btnRollCaptureOptionsRead"
        Me.btnRollCaptureOptionsRead.Size = New System.Drawing.Size(88, 23)
        Me.btnRollCaptureOptionsRead.TabIndex = 6
        Me.btnRollCaptureOptionsRead.Text = "Read"
        Me.btnRollCaptureOptionsRead.UseVisualStyleBackColor = True
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 83)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 15)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Timeout(ms)"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Direction"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Profile"
        'TxtBoxRollTimeout
        Me.TxtBoxRollTimeout.Location = New System.Drawing.Point(97, 80)
        Me.TxtBoxRollTimeout.Name = "TxtBoxRollTimeout"
        Me.TxtBoxRollTimeout.Size = New System.Drawing.Size(121, 21)
        Me.TxtBoxRollTimeout.TabIndex = 2
        'CBRollCaptureOptionsDirection
        Me.CBRollCaptureOptionsDirection.FormattingEnabled = True
        Me.CBRollCaptureOptionsDirection.Items.AddRange(New Object() {"L to R", "R to L", "Automatic", "Auto M"})
        Me.CBRollCaptureOptionsDirection.Location = New System.Drawing.Point(97, 47)
        Me.CBRollCaptureOptionsDirection.Name = "CBRollCaptureOptionsDirection"
        Me.CBRollCaptureOptionsDirection.Size = New System.Drawing.Size(121, 23)
        Me.CBRollCaptureOptionsDirection.TabIndex = 1
        'CBRollCaptureOptionsProfile
        Me.CBRollCaptureOptionsProfile.FormattingEnabled = True
        Me.CBRollCaptureOptionsProfile.Items.AddRange(New Object() {"Low", "Normal", "High"})
        Me.CBRollCaptureOptionsProfile.Location = New System.Drawing.Point(97, 17)
        Me.CBRollCaptureOptionsProfile.Name = "CBRollCaptureOptionsProfile"
        Me.CBRollCaptureOptionsProfile.Size = New System.Drawing.Size(121, 23)
        Me.CBRollCaptureOptionsProfile.TabIndex = 0
        'TabPage4
        Me.TabPage4.Controls.Add(Me.GroupBox19)
        Me.TabPage4.Controls.Add(Me.GroupBox20)
        Me.TabPage4.Controls.Add(Me.ClearAllOverlay)
        Me.TabPage4.Controls.Add(Me.ShowAlloverlay)
        Me.TabPage4.Controls.Add(Me.HideAlloverlay)
        Me.TabPage4.Controls.Add(Me.GroupBox21)
        Me.TabPage4.Controls.Add(Me.GroupBox18)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(762, 220)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Overlay"
        Me.TabPage4.UseVisualStyleBackColor = True
        'GroupBox19
        Me.GroupBox19.Controls.Add(Me.Label43)
        Me.GroupBox19.Controls.Add(Me.Label22)
        Me.GroupBox19.Controls.Add(Me.Label23)
        Me.GroupBox19.Controls.Add(Me.m_QuadWidth)
        Me.GroupBox19.Controls.Add(Me.Label24)
        Me.GroupBox19.Controls.Add(Me.m_QuadY4)
        Me.GroupBox19.Controls.Add(Me.m_QuadY2)
        Me.GroupBox19.Controls.Add(Me.m_QuadY3)
        Me.GroupBox19.Controls.Add(Me.m_QuadY1)
        Me.GroupBox19.Controls.Add(Me.SelectQuadColor)
        Me.GroupBox19.Controls.Add(Me.Label42)
        Me.GroupBox19.Controls.Add(Me.m_QuadX4)
        Me.GroupBox19.Controls.Add(Me.Label25)
        Me.GroupBox19.Controls.Add(Me.Label41)
        Me.GroupBox19.Controls.Add(Me.m_QuadX2)
        Me.GroupBox19.Controls.Add(Me.m_QuadX3)
        Me.GroupBox19.Controls.Add(Me.Label26)
        Me.GroupBox19.Controls.Add(Me.Label35)
        Me.GroupBox19.Controls.Add(Me.m_QuadX1)
        Me.GroupBox19.Controls.Add(Me.Label27)
        Me.GroupBox19.Controls.Add(Me.ShowQuadrangle)
        Me.GroupBox19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox19.Location = New System.Drawing.Point(476, 1)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(143, 213)
        Me.GroupBox19.TabIndex = 22
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Quadrangle"
        'Label43
        Me.Label43.Location = New System.Drawing.Point(69, 70)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(26, 21)
        Me.Label43.TabIndex = 20
        Me.Label43.Text = "Y3"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label22
        Me.Label22.Location = New System.Drawing.Point(69, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(26, 21)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "Y1"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label23
        Me.Label23.Location = New System.Drawing.Point(11, 153)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(37, 21)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "Color"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_QuadWidth
        Me.m_QuadWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_QuadWidth.Location = New System.Drawing.Point(54, 125)
        Me.m_QuadWidth.Name = "m_QuadWidth"
        Me.m_QuadWidth.Size = New System.Drawing.Size(72, 21)
        Me.m_QuadWidth.TabIndex = 18
        'Label24
        Me.Label24.Location = New System.Drawing.Point(8, 127)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label24.Size = New System.Drawing.Size(49, 15)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "Width"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_QuadY4
        Me.m_QuadY4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_QuadY4.Location = New System.Drawing.Point(100, 97)
        Me.m_QuadY4.Name = "m_QuadY4"
        Me.m_QuadY4.Size = New System.Drawing.Size(28, 21)
        Me.m_QuadY4.TabIndex = 12
        'm_QuadY2
        Me.m_QuadY2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_QuadY2.Location = New System.Drawing.Point(100, 43)
        Me.m_QuadY2.Name = "m_QuadY2"
        Me.m_QuadY2.Size = New System.Drawing.Size(28, 21)
        Me.m_QuadY2.TabIndex = 12
        'm_QuadY3
        Me.m_QuadY3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_QuadY3.Location = New System.Drawing.Point(100, 70)
        Me.m_QuadY3.Name = "m_QuadY3"
        Me.m_QuadY3.Size = New System.Drawing.Size(28, 21)
        Me.m_QuadY3.TabIndex = 12
        'm_QuadY1
        Me.m_QuadY1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_QuadY1.Location = New System.Drawing.Point(100, 17)
        Me.m_QuadY1.Name = "m_QuadY1"
        Me.m_QuadY1.Size = New System.Drawing.Size(28, 21)
        Me.m_QuadY1.TabIndex = 12
        'SelectQuadColor
        Me.SelectQuadColor.Items.AddRange(New Object() {"Black", "Red", "Green", "Blue"})
        Me.SelectQuadColor.Location = New System.Drawing.Point(54, 151)
        Me.SelectQuadColor.Name = "SelectQuadColor"
        Me.SelectQuadColor.Size = New System.Drawing.Size(72, 23)
        Me.SelectQuadColor.TabIndex = 14
        'Label42
        Me.Label42.Location = New System.Drawing.Point(71, 97)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(24, 21)
        Me.Label42.TabIndex = 13
        Me.Label42.Text = "Y4"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_QuadX4
        Me.m_QuadX4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_QuadX4.Location = New System.Drawing.Point(37, 97)
        Me.m_QuadX4.Name = "m_QuadX4"
        Me.m_QuadX4.Size = New System.Drawing.Size(28, 21)
        Me.m_QuadX4.TabIndex = 7
        'Label25
        Me.Label25.Location = New System.Drawing.Point(71, 43)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(24, 21)
        Me.Label25.TabIndex = 13
        Me.Label25.Text = "Y2"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label41
        Me.Label41.Location = New System.Drawing.Point(7, 97)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(25, 21)
        Me.Label41.TabIndex = 10
        Me.Label41.Text = "X4"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_QuadX2
        Me.m_QuadX2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_QuadX2.Location = New System.Drawing.Point(37, 43)
        Me.m_QuadX2.Name = "m_QuadX2"
        Me.m_QuadX2.Size = New System.Drawing.Size(28, 21)
        Me.m_QuadX2.TabIndex = 7
        'm_QuadX3
        Me.m_QuadX3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_QuadX3.Location = New System.Drawing.Point(37, 70)
        Me.m_QuadX3.Name = "m_QuadX3"
        Me.m_QuadX3.Size = New System.Drawing.Size(28, 21)
        Me.m_QuadX3.TabIndex = 7
        'Label26
        Me.Label26.Location = New System.Drawing.Point(7, 43)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(25, 21)
        Me.Label26.TabIndex = 10
        Me.Label26.Text = "X2"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label35
        Me.Label35.Location = New System.Drawing.Point(5, 71)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(26, 21)
        Me.Label35.TabIndex = 10
        Me.Label35.Text = "X3"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_QuadX1
        Me.m_QuadX1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_QuadX1.Location = New System.Drawing.Point(37, 17)
        Me.m_QuadX1.Name = "m_QuadX1"
        Me.m_QuadX1.Size = New System.Drawing.Size(28, 21)
        Me.m_QuadX1.TabIndex = 7
        'Label27
        Me.Label27.Location = New System.Drawing.Point(5, 17)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(26, 21)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "X1"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ShowQuadrangle
        Me.ShowQuadrangle.Location = New System.Drawing.Point(8, 180)
        Me.ShowQuadrangle.Name = "ShowQuadrangle"
        Me.ShowQuadrangle.Size = New System.Drawing.Size(118, 23)
        Me.ShowQuadrangle.TabIndex = 8
        Me.ShowQuadrangle.Text = "Show"
        'GroupBox20
        Me.GroupBox20.Controls.Add(Me.Label31)
        Me.GroupBox20.Controls.Add(Me.Label28)
        Me.GroupBox20.Controls.Add(Me.m_LineWidth)
        Me.GroupBox20.Controls.Add(Me.Label29)
        Me.GroupBox20.Controls.Add(Me.m_LineY2)
        Me.GroupBox20.Controls.Add(Me.m_LineY1)
        Me.GroupBox20.Controls.Add(Me.SelectLineColor)
        Me.GroupBox20.Controls.Add(Me.Label30)
        Me.GroupBox20.Controls.Add(Me.m_LineX2)
        Me.GroupBox20.Controls.Add(Me.Label32)
        Me.GroupBox20.Controls.Add(Me.m_LineX1)
        Me.GroupBox20.Controls.Add(Me.Label33)
        Me.GroupBox20.Controls.Add(Me.ShowLine)
        Me.GroupBox20.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox20.Location = New System.Drawing.Point(326, 1)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(143, 159)
        Me.GroupBox20.TabIndex = 21
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Line"
        'Label31
        Me.Label31.Location = New System.Drawing.Point(69, 16)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(26, 21)
        Me.Label31.TabIndex = 20
        Me.Label31.Text = "Y1"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label28
        Me.Label28.Location = New System.Drawing.Point(11, 99)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(37, 21)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "Color"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_LineWidth
        Me.m_LineWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_LineWidth.Location = New System.Drawing.Point(54, 71)
        Me.m_LineWidth.Name = "m_LineWidth"
        Me.m_LineWidth.Size = New System.Drawing.Size(72, 21)
        Me.m_LineWidth.TabIndex = 18
        'Label29
        Me.Label29.Location = New System.Drawing.Point(8, 73)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label29.Size = New System.Drawing.Size(49, 15)
        Me.Label29.TabIndex = 15
        Me.Label29.Text = "Width"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_LineY2
        Me.m_LineY2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_LineY2.Location = New System.Drawing.Point(98, 44)
        Me.m_LineY2.Name = "m_LineY2"
        Me.m_LineY2.Size = New System.Drawing.Size(28, 21)
        Me.m_LineY2.TabIndex = 12
        'm_LineY1
        Me.m_LineY1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_LineY1.Location = New System.Drawing.Point(98, 17)
        Me.m_LineY1.Name = "m_LineY1"
        Me.m_LineY1.Size = New System.Drawing.Size(28, 21)
        Me.m_LineY1.TabIndex = 12
        'SelectLineColor
        Me.SelectLineColor.Items.AddRange(New Object() {"Black", "Red", "Green", "Blue"})
        Me.SelectLineColor.Location = New System.Drawing.Point(54, 97)
        Me.SelectLineColor.Name = "SelectLineColor"
        Me.SelectLineColor.Size = New System.Drawing.Size(72, 23)
        Me.SelectLineColor.TabIndex = 14
        'Label30
        Me.Label30.Location = New System.Drawing.Point(69, 44)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(24, 21)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "Y2"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_LineX2
        Me.m_LineX2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_LineX2.Location = New System.Drawing.Point(35, 44)
        Me.m_LineX2.Name = "m_LineX2"
        Me.m_LineX2.Size = New System.Drawing.Size(28, 21)
        Me.m_LineX2.TabIndex = 7
        'Label32
        Me.Label32.Location = New System.Drawing.Point(5, 44)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(25, 21)
        Me.Label32.TabIndex = 10
        Me.Label32.Text = "X2"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_LineX1
        Me.m_LineX1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_LineX1.Location = New System.Drawing.Point(35, 17)
        Me.m_LineX1.Name = "m_LineX1"
        Me.m_LineX1.Size = New System.Drawing.Size(28, 21)
        Me.m_LineX1.TabIndex = 7
        'Label33
        Me.Label33.Location = New System.Drawing.Point(5, 17)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(26, 21)
        Me.Label33.TabIndex = 10
        Me.Label33.Text = "X1"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ShowLine
        Me.ShowLine.Location = New System.Drawing.Point(8, 126)
        Me.ShowLine.Name = "ShowLine"
        Me.ShowLine.Size = New System.Drawing.Size(118, 23)
        Me.ShowLine.TabIndex = 8
        Me.ShowLine.Text = "Show"
        'ClearAllOverlay
        Me.ClearAllOverlay.Location = New System.Drawing.Point(624, 72)
        Me.ClearAllOverlay.Name = "ClearAllOverlay"
        Me.ClearAllOverlay.Size = New System.Drawing.Size(119, 23)
        Me.ClearAllOverlay.TabIndex = 20
        Me.ClearAllOverlay.Text = "Clear All"
        'ShowAlloverlay
        Me.ShowAlloverlay.Location = New System.Drawing.Point(625, 43)
        Me.ShowAlloverlay.Name = "ShowAlloverlay"
        Me.ShowAlloverlay.Size = New System.Drawing.Size(119, 23)
        Me.ShowAlloverlay.TabIndex = 21
        Me.ShowAlloverlay.Text = "Show All"
        'HideAlloverlay
        Me.HideAlloverlay.Location = New System.Drawing.Point(624, 14)
        Me.HideAlloverlay.Name = "HideAlloverlay"
        Me.HideAlloverlay.Size = New System.Drawing.Size(119, 23)
        Me.HideAlloverlay.TabIndex = 22
        Me.HideAlloverlay.Text = "Hide All"
        'GroupBox21
        Me.GroupBox21.Controls.Add(Me.Label34)
        Me.GroupBox21.Controls.Add(Me.m_CrossWidth)
        Me.GroupBox21.Controls.Add(Me.Label36)
        Me.GroupBox21.Controls.Add(Me.m_CrossDY)
        Me.GroupBox21.Controls.Add(Me.m_CrossY)
        Me.GroupBox21.Controls.Add(Me.SelectCrossColor)
        Me.GroupBox21.Controls.Add(Me.Label40)
        Me.GroupBox21.Controls.Add(Me.Label37)
        Me.GroupBox21.Controls.Add(Me.m_CrossDX)
        Me.GroupBox21.Controls.Add(Me.Label39)
        Me.GroupBox21.Controls.Add(Me.m_CrossX)
        Me.GroupBox21.Controls.Add(Me.Label38)
        Me.GroupBox21.Controls.Add(Me.ShowCross)
        Me.GroupBox21.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox21.Location = New System.Drawing.Point(174, 1)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(143, 159)
        Me.GroupBox21.TabIndex = 20
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Cross"
        'Label34
        Me.Label34.Location = New System.Drawing.Point(11, 99)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(37, 21)
        Me.Label34.TabIndex = 19
        Me.Label34.Text = "Color"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_CrossWidth
        Me.m_CrossWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrossWidth.Location = New System.Drawing.Point(54, 71)
        Me.m_CrossWidth.Name = "m_CrossWidth"
        Me.m_CrossWidth.Size = New System.Drawing.Size(72, 21)
        Me.m_CrossWidth.TabIndex = 18
        'Label36
        Me.Label36.Location = New System.Drawing.Point(8, 73)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label36.Size = New System.Drawing.Size(49, 15)
        Me.Label36.TabIndex = 15
        Me.Label36.Text = "Width"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_CrossDY
        Me.m_CrossDY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrossDY.Location = New System.Drawing.Point(98, 44)
        Me.m_CrossDY.Name = "m_CrossDY"
        Me.m_CrossDY.Size = New System.Drawing.Size(28, 21)
        Me.m_CrossDY.TabIndex = 12
        'm_CrossY
        Me.m_CrossY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrossY.Location = New System.Drawing.Point(98, 17)
        Me.m_CrossY.Name = "m_CrossY"
        Me.m_CrossY.Size = New System.Drawing.Size(28, 21)
        Me.m_CrossY.TabIndex = 12
        'SelectCrossColor
        Me.SelectCrossColor.Items.AddRange(New Object() {"Black", "Red", "Green", "Blue"})
        Me.SelectCrossColor.Location = New System.Drawing.Point(54, 97)
        Me.SelectCrossColor.Name = "SelectCrossColor"
        Me.SelectCrossColor.Size = New System.Drawing.Size(72, 23)
        Me.SelectCrossColor.TabIndex = 14
        'Label40
        Me.Label40.Location = New System.Drawing.Point(69, 44)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(24, 21)
        Me.Label40.TabIndex = 13
        Me.Label40.Text = "dY"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label37
        Me.Label37.Location = New System.Drawing.Point(74, 19)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(19, 21)
        Me.Label37.TabIndex = 13
        Me.Label37.Text = "Y"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_CrossDX
        Me.m_CrossDX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrossDX.Location = New System.Drawing.Point(35, 44)
        Me.m_CrossDX.Name = "m_CrossDX"
        Me.m_CrossDX.Size = New System.Drawing.Size(28, 21)
        Me.m_CrossDX.TabIndex = 7
        'Label39
        Me.Label39.Location = New System.Drawing.Point(5, 44)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(25, 21)
        Me.Label39.TabIndex = 10
        Me.Label39.Text = "dX"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_CrossX
        Me.m_CrossX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrossX.Location = New System.Drawing.Point(35, 17)
        Me.m_CrossX.Name = "m_CrossX"
        Me.m_CrossX.Size = New System.Drawing.Size(28, 21)
        Me.m_CrossX.TabIndex = 7
        'Label38
        Me.Label38.Location = New System.Drawing.Point(11, 20)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(19, 21)
        Me.Label38.TabIndex = 10
        Me.Label38.Text = "X"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ShowCross
        Me.ShowCross.Location = New System.Drawing.Point(8, 126)
        Me.ShowCross.Name = "ShowCross"
        Me.ShowCross.Size = New System.Drawing.Size(118, 23)
        Me.ShowCross.TabIndex = 8
        Me.ShowCross.Text = "Show"
        'GroupBox18
        Me.GroupBox18.Controls.Add(Me.InsertText)
        Me.GroupBox18.Controls.Add(Me.m_Text)
        Me.GroupBox18.Controls.Add(Me.Label21)
        Me.GroupBox18.Controls.Add(Me.Label20)
        Me.GroupBox18.Controls.Add(Me.SelectTextSize)
        Me.GroupBox18.Controls.Add(Me.m_TextY)
        Me.GroupBox18.Controls.Add(Me.Label19)
        Me.GroupBox18.Controls.Add(Me.m_TextX)
        Me.GroupBox18.Controls.Add(Me.Label17)
        Me.GroupBox18.Controls.Add(Me.Label18)
        Me.GroupBox18.Controls.Add(Me.SelectTextColor)
        Me.GroupBox18.Controls.Add(Me.SelectTextAlign)
        Me.GroupBox18.Controls.Add(Me.ShowText)
        Me.GroupBox18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox18.Location = New System.Drawing.Point(25, 1)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(143, 191)
        Me.GroupBox18.TabIndex = 12
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Text"
        'InsertText
        Me.InsertText.Location = New System.Drawing.Point(11, 131)
        Me.InsertText.Name = "InsertText"
        Me.InsertText.Size = New System.Drawing.Size(37, 21)
        Me.InsertText.TabIndex = 19
        Me.InsertText.Text = "Text"
        Me.InsertText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_Text
        Me.m_Text.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_Text.Location = New System.Drawing.Point(61, 131)
        Me.m_Text.Name = "m_Text"
        Me.m_Text.Size = New System.Drawing.Size(72, 21)
        Me.m_Text.TabIndex = 18
        'Label21
        Me.Label21.Location = New System.Drawing.Point(11, 79)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(37, 15)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "Color"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label20
        Me.Label20.Location = New System.Drawing.Point(11, 105)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(37, 15)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "Size"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'SelectTextSize
        Me.SelectTextSize.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "18", "20", "24", "28"})
        Me.SelectTextSize.Location = New System.Drawing.Point(61, 102)
        Me.SelectTextSize.Name = "SelectTextSize"
        Me.SelectTextSize.Size = New System.Drawing.Size(72, 23)
        Me.SelectTextSize.TabIndex = 14
        'm_TextY
        Me.m_TextY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_TextY.Location = New System.Drawing.Point(105, 17)
        Me.m_TextY.Name = "m_TextY"
        Me.m_TextY.Size = New System.Drawing.Size(28, 21)
        Me.m_TextY.TabIndex = 12
        'Label19
        Me.Label19.Location = New System.Drawing.Point(80, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(19, 21)
        Me.Label19.TabIndex = 13
        Me.Label19.Text = "Y"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'm_TextX
        Me.m_TextX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_TextX.Location = New System.Drawing.Point(35, 17)
        Me.m_TextX.Name = "m_TextX"
        Me.m_TextX.Size = New System.Drawing.Size(28, 21)
        Me.m_TextX.TabIndex = 7
        'Label17
        Me.Label17.Location = New System.Drawing.Point(11, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(19, 21)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "X"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label18
        Me.Label18.Location = New System.Drawing.Point(11, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 15)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "Align"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'SelectTextColor
        Me.SelectTextColor.Items.AddRange(New Object() {"Black", "Red", "Green", "Blue"})
        Me.SelectTextColor.Location = New System.Drawing.Point(61, 73)
        Me.SelectTextColor.Name = "SelectTextColor"
        Me.SelectTextColor.Size = New System.Drawing.Size(72, 23)
        Me.SelectTextColor.TabIndex = 10
        'SelectTextAlign
        Me.SelectTextAlign.Items.AddRange(New Object() {"Left", "Center", "Right"})
        Me.SelectTextAlign.Location = New System.Drawing.Point(61, 44)
        Me.SelectTextAlign.Name = "SelectTextAlign"
        Me.SelectTextAlign.Size = New System.Drawing.Size(72, 23)
        Me.SelectTextAlign.TabIndex = 11
        'ShowText
        Me.ShowText.Location = New System.Drawing.Point(14, 158)
        Me.ShowText.Name = "ShowText"
        Me.ShowText.Size = New System.Drawing.Size(119, 23)
        Me.ShowText.TabIndex = 8
        Me.ShowText.Text = "Show"
        'TabPage5
        Me.TabPage5.Controls.Add(Me.GroupBox25)
        Me.TabPage5.Controls.Add(Me.GroupBox24)
        Me.TabPage5.Controls.Add(Me.GroupBox23)
        Me.TabPage5.Controls.Add(Me.GroupBox22)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(762, 220)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Callback Options"
        Me.TabPage5.UseVisualStyleBackColor = True
        'GroupBox25
        Me.GroupBox25.Controls.Add(Me.SeqChec)
        Me.GroupBox25.Controls.Add(Me.GroupBox26)
        Me.GroupBox25.Location = New System.Drawing.Point(500, 11)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(234, 198)
        Me.GroupBox25.TabIndex = 3
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Capture Options"
        'SeqChec
        Me.SeqChec.Controls.Add(Me.SeqCheckListBox)
        Me.SeqChec.Location = New System.Drawing.Point(14, 82)
        Me.SeqChec.Name = "SeqChec"
        Me.SeqChec.Size = New System.Drawing.Size(200, 100)
        Me.SeqChec.TabIndex = 1
        Me.SeqChec.TabStop = False
        Me.SeqChec.Text = "Target Images(Seq. Check)"
        'SeqCheckListBox
        Me.SeqCheckListBox.FormattingEnabled = True
        Me.SeqCheckListBox.Location = New System.Drawing.Point(19, 22)
        Me.SeqCheckListBox.Name = "SeqCheckListBox"
        Me.SeqCheckListBox.Size = New System.Drawing.Size(162, 68)
        Me.SeqCheckListBox.TabIndex = 0
        'GroupBox26
        Me.GroupBox26.Controls.Add(Me.selCaptureDir)
        Me.GroupBox26.Location = New System.Drawing.Point(16, 26)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(200, 50)
        Me.GroupBox26.TabIndex = 0
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Direction"
        'selCaptureDir
        Me.selCaptureDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.selCaptureDir.FormattingEnabled = True
        Me.selCaptureDir.Items.AddRange(New Object() {"Default", "Left", "Right"})
        Me.selCaptureDir.Location = New System.Drawing.Point(58, 16)
        Me.selCaptureDir.Name = "selCaptureDir"
        Me.selCaptureDir.Size = New System.Drawing.Size(121, 23)
        Me.selCaptureDir.TabIndex = 0
        'GroupBox24
        Me.GroupBox24.Controls.Add(Me.segHeight)
        Me.GroupBox24.Controls.Add(Me.Label46)
        Me.GroupBox24.Controls.Add(Me.segWidth)
        Me.GroupBox24.Controls.Add(Me.Label45)
        Me.GroupBox24.Controls.Add(Me.setSegmentSize)
        Me.GroupBox24.Location = New System.Drawing.Point(345, 11)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(149, 198)
        Me.GroupBox24.TabIndex = 2
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Custom Size"
        'segHeight
        Me.segHeight.Location = New System.Drawing.Point(103, 55)
        Me.segHeight.Name = "segHeight"
        Me.segHeight.Size = New System.Drawing.Size(40, 21)
        Me.segHeight.TabIndex = 4
        'Label46
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(80, 58)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(20, 15)
        Me.Label46.TabIndex = 3
        Me.Label46.Text = "h :"
        'segWidth
        Me.segWidth.Location = New System.Drawing.Point(34, 55)
        Me.segWidth.Name = "segWidth"
        Me.segWidth.Size = New System.Drawing.Size(40, 21)
        Me.segWidth.TabIndex = 2
        'Label45
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 58)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(22, 15)
        Me.Label45.TabIndex = 1
        Me.Label45.Text = "w :"
        'setSegmentSize
        Me.setSegmentSize.AutoSize = True
        Me.setSegmentSize.Location = New System.Drawing.Point(24, 25)
        Me.setSegmentSize.Name = "setSegmentSize"
        Me.setSegmentSize.Size = New System.Drawing.Size(102, 19)
        Me.setSegmentSize.TabIndex = 0
        Me.setSegmentSize.Text = "Segment Size"
        Me.setSegmentSize.UseVisualStyleBackColor = True
        'GroupBox23
        Me.GroupBox23.Controls.Add(Me.rightFingers)
        Me.GroupBox23.Controls.Add(Me.leftFingers)
        Me.GroupBox23.Location = New System.Drawing.Point(24, 82)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(315, 127)
        Me.GroupBox23.TabIndex = 1
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Missing Fingers"
        'rightFingers
        Me.rightFingers.FormattingEnabled = True
        Me.rightFingers.Items.AddRange(New Object() {"Right Little", "Right Ring", "Right Middle", "Right Index"})
        Me.rightFingers.Location = New System.Drawing.Point(168, 25)
        Me.rightFingers.Name = "rightFingers"
        Me.rightFingers.Size = New System.Drawing.Size(120, 84)
        Me.rightFingers.TabIndex = 1
        'leftFingers
        Me.leftFingers.FormattingEnabled = True
        Me.leftFingers.Items.AddRange(New Object() {"Left Little", "Left Ring", "Left Middle", "Left Index"})
        Me.leftFingers.Location = New System.Drawing.Point(24, 25)
        Me.leftFingers.Name = "leftFingers"
        Me.leftFingers.Size = New System.Drawing.Size(120, 84)
        Me.leftFingers.TabIndex = 0
        'GroupBox22
        Me.GroupBox22.Controls.Add(Me.selMinFingerCount)
        Me.GroupBox22.Controls.Add(Me.Label44)
        Me.GroupBox22.Location = New System.Drawing.Point(24, 11)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(315, 61)
        Me.GroupBox22.TabIndex = 0
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Segmentation Options"
        'selMinFingerCount
        Me.selMinFingerCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.selMinFingerCount.FormattingEnabled = True
        Me.selMinFingerCount.Items.AddRange(New Object() {"4", "3", "2", "1"})
        Me.selMinFingerCount.Location = New System.Drawing.Point(178, 23)
        Me.selMinFingerCount.Name = "selMinFingerCount"
        Me.selMinFingerCount.Size = New System.Drawing.Size(121, 23)
        Me.selMinFingerCount.TabIndex = 1
        'Label44
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(15, 26)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(167, 15)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Minimum number of fingers : "
        'OpenFileDialog1
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        'GroupBox17
        Me.GroupBox17.Controls.Add(Me.Label14)
        Me.GroupBox17.Controls.Add(Me.Label15)
        Me.GroupBox17.Controls.Add(Me.OverlayType)
        Me.GroupBox17.Controls.Add(Me.OverlayColor)
        Me.GroupBox17.Controls.Add(Me.OverlayDraw)
        Me.GroupBox17.Controls.Add(Me.ClearAllOverlays)
        Me.GroupBox17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox17.Location = New System.Drawing.Point(518, 420)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(272, 78)
        Me.GroupBox17.TabIndex = 10
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Overlay"
        'Label14
        Me.Label14.Location = New System.Drawing.Point(13, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 15)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Type"
        'Label15
        Me.Label15.Location = New System.Drawing.Point(13, 53)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 15)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Color"
        'OverlayType
        Me.OverlayType.Items.AddRange(New Object() {"Text", "Cross", "Line", "Quadrangle"})
        Me.OverlayType.Location = New System.Drawing.Point(74, 18)
        Me.OverlayType.Name = "OverlayType"
        Me.OverlayType.Size = New System.Drawing.Size(95, 23)
        Me.OverlayType.TabIndex = 10
        'OverlayColor
        Me.OverlayColor.Items.AddRange(New Object() {"Black", "Red", "Green", "Blue"})
        Me.OverlayColor.Location = New System.Drawing.Point(74, 47)
        Me.OverlayColor.Name = "OverlayColor"
        Me.OverlayColor.Size = New System.Drawing.Size(95, 23)
        Me.OverlayColor.TabIndex = 11
        'OverlayDraw
        Me.OverlayDraw.Location = New System.Drawing.Point(175, 18)
        Me.OverlayDraw.Name = "OverlayDraw"
        Me.OverlayDraw.Size = New System.Drawing.Size(85, 23)
        Me.OverlayDraw.TabIndex = 9
        Me.OverlayDraw.Text = "Draw"
        'ClearAllOverlays
        Me.ClearAllOverlays.Location = New System.Drawing.Point(175, 47)
        Me.ClearAllOverlays.Name = "ClearAllOverlays"
        Me.ClearAllOverlays.Size = New System.Drawing.Size(85, 23)
        Me.ClearAllOverlays.TabIndex = 8
        Me.ClearAllOverlays.Text = "Clear All"
        'Label52
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(20, 475)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(96, 15)
        Me.Label52.TabIndex = 11
        Me.Label52.Text = "Capture Guide : "
        'captureGuideMsg
        Me.captureGuideMsg.Location = New System.Drawing.Point(122, 473)
        Me.captureGuideMsg.Name = "captureGuideMsg"
        Me.captureGuideMsg.Size = New System.Drawing.Size(390, 21)
        Me.captureGuideMsg.TabIndex = 12
        'Button1
        Me.Button1.Location = New System.Drawing.Point(629, 508)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        'Form1
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(802, 771)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.captureGuideMsg)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.GroupBox17)
        Me.Controls.Add(Me.TCTabDevice)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PBViewWindow)
        Me.Controls.Add(Me.TxtBoxMSG)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Form1"
        Me.Text = "RealScanUI V1.61"
        CType(Me.PBViewWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TCTabDevice.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SelfTest.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.SeqChec.ResumeLayout(False)
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub 'InitializeComponent

#End Region

End Class
