' Declares the controls and the state of a Windows Forms window built on RS_SDK types. The
' controls are Friend WithEvents fields. The state is private fields that persist between event
' handlers: integer device and overlay handles, SDK and device info, raw image pointers with their
' dimensions, delegate fields of RS_SDK callback types, a worker Thread and arrays for sequence
' checking. Only fields and constants are declared, so they impose no call order of their own.
' Every field starts at its type default (0, False, Nothing or IntPtr.Zero) until something
' assigns it, and Imports System.Threading lets the Thread field be written unqualified.
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A WithEvents control field lets handler methods attach through Handles clauses. Assigning a
    ''' new control to such a field detaches those handlers from the old instance and attaches them
    ''' to the new one, so replacing a control at run time keeps its handlers. Friend makes each
    ''' control reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents CBDeviceIndex As System.Windows.Forms.ComboBox
    Friend WithEvents BtnInitSDK As System.Windows.Forms.Button
    Friend WithEvents BtnInitDevice As System.Windows.Forms.Button
    Friend WithEvents BtnExitDevice As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CBCaptureMode As System.Windows.Forms.ComboBox
    Friend WithEvents BtnManualCapture As System.Windows.Forms.Button
    Friend WithEvents BtnStopCapture As System.Windows.Forms.Button
    Friend WithEvents BtnCapture As System.Windows.Forms.Button
    Friend WithEvents PBViewWindow As System.Windows.Forms.PictureBox
    Friend WithEvents TCTabDevice As System.Windows.Forms.TabControl
    Friend WithEvents CBAutoCapture As System.Windows.Forms.CheckBox
    Friend WithEvents CBCaptureCallback As System.Windows.Forms.ComboBox
    Friend WithEvents TxtBoxMSG As System.Windows.Forms.TextBox
    Friend WithEvents TxtBoxFirmwareVer As System.Windows.Forms.TextBox
    Friend WithEvents TxtBoxProductName As System.Windows.Forms.TextBox
    Friend WithEvents TxtBoxImageInfo As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The save dialog here and the open dialog further down are separate fields, so each keeps its
    ''' own settings, such as the last file name, from one use to the next.
    ''' </summary>
    Friend WithEvents fileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtBoxRollTimeout As System.Windows.Forms.TextBox
    Friend WithEvents CBRollCaptureOptionsDirection As System.Windows.Forms.ComboBox
    Friend WithEvents CBRollCaptureOptionsProfile As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CKBAdContrastEnhance As System.Windows.Forms.CheckBox
    Friend WithEvents CKBAutoCalibration As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CBAutoCaptureOption As System.Windows.Forms.ComboBox
    Friend WithEvents btnRollCaptureOptionsWrite As System.Windows.Forms.Button
    Friend WithEvents btnRollCaptureOptionsRead As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnWriteCaptureOptions As System.Windows.Forms.Button
    Friend WithEvents btnReadCaptureOptions As System.Windows.Forms.Button
    Friend WithEvents CKBPostContrast As System.Windows.Forms.CheckBox
    Friend WithEvents TxtBoxReductionLevel As System.Windows.Forms.TextBox
    Friend WithEvents CKBPostNoise As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEmit As System.Windows.Forms.Button
    Friend WithEvents CBBeep As System.Windows.Forms.ComboBox
    Friend WithEvents btnModeLEDOn As System.Windows.Forms.Button
    Friend WithEvents CBModeLED As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxKeyCallBack As System.Windows.Forms.TextBox
    Friend WithEvents CBKeyCallBack As System.Windows.Forms.ComboBox
    Friend WithEvents btnReadKey As System.Windows.Forms.Button
    Friend WithEvents TextBoxKeyStatus As System.Windows.Forms.TextBox
    Friend WithEvents btnKeyActivate As System.Windows.Forms.Button
    Friend WithEvents CBKey As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents btnIODisplayFile As System.Windows.Forms.Button
    Friend WithEvents btnIOResetLCD As System.Windows.Forms.Button
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents btnIOPlay As System.Windows.Forms.Button
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents btnStatusLEDOff As System.Windows.Forms.Button
    Friend WithEvents btnStatusLEDOn As System.Windows.Forms.Button
    Friend WithEvents CBStatusLED As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents CBFingerLEDColor As System.Windows.Forms.ComboBox
    Friend WithEvents btnFingerLEDOff As System.Windows.Forms.Button
    Friend WithEvents btnFingerLEDOn As System.Windows.Forms.Button
    Friend WithEvents CBFingerLEDIdx As System.Windows.Forms.ComboBox
    Friend WithEvents btnModeLEDOff As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtBoxSDKBuildData As System.Windows.Forms.TextBox
    Friend WithEvents TxtBoxSDKVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtBoxHWVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtBoxFWVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtBoxSerialNo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtboxPName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Calibration As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnTakeAuto As System.Windows.Forms.Button
    Friend WithEvents SelfTest As System.Windows.Forms.GroupBox
    Friend WithEvents SelfTests As System.Windows.Forms.Button
    Friend WithEvents SelfTestType As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents WriteLFDLevel As System.Windows.Forms.Button
    Friend WithEvents ReadLFDLevel As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents SelectLFDLevel As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents OverlayType As System.Windows.Forms.ComboBox
    Friend WithEvents OverlayColor As System.Windows.Forms.ComboBox
    Friend WithEvents OverlayDraw As System.Windows.Forms.Button
    Friend WithEvents ClearAllOverlays As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents m_TextY As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents m_TextX As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents SelectTextColor As System.Windows.Forms.ComboBox
    Friend WithEvents SelectTextAlign As System.Windows.Forms.ComboBox
    Friend WithEvents ShowText As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents SelectTextSize As System.Windows.Forms.ComboBox
    Friend WithEvents InsertText As System.Windows.Forms.Label
    Friend WithEvents m_Text As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents ClearAllOverlay As System.Windows.Forms.Button
    Friend WithEvents ShowAlloverlay As System.Windows.Forms.Button
    Friend WithEvents HideAlloverlay As System.Windows.Forms.Button
    Friend WithEvents SelectCrossColor As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents m_CrossWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents m_CrossDY As System.Windows.Forms.TextBox
    Friend WithEvents m_CrossY As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents m_CrossDX As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents m_CrossX As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents ShowCross As System.Windows.Forms.Button
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents m_QuadWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents m_QuadY2 As System.Windows.Forms.TextBox
    Friend WithEvents m_QuadY1 As System.Windows.Forms.TextBox
    Friend WithEvents SelectQuadColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents m_QuadX2 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents m_QuadX1 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ShowQuadrangle As System.Windows.Forms.Button
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents m_LineWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents m_LineY2 As System.Windows.Forms.TextBox
    Friend WithEvents m_LineY1 As System.Windows.Forms.TextBox
    Friend WithEvents SelectLineColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents m_LineX2 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents m_LineX1 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ShowLine As System.Windows.Forms.Button
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents m_QuadY4 As System.Windows.Forms.TextBox
    Friend WithEvents m_QuadY3 As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents m_QuadX4 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents m_QuadX3 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Both handles are plain Integers that start at 0, and no separate flag records whether a
    ''' device or overlay is open, so the value alone is all there is to test.
    ''' </summary>
    Private m_overlayHandle As Integer
    Private m_DeviceHandle As Integer
    ''' <summary>
    ''' Starts as Nothing, so reading a member such as Length before anything is assigned throws;
    ''' String.IsNullOrEmpty covers both the unset and the empty case.
    ''' </summary>
    Private m_ErrMsg As String
    ''' <summary>
    ''' Defaults to False, so until something sets it the preview counts as not stopped.
    ''' </summary>
    Private m_PreviewStopped As Boolean
    Private m_DeviceInfo As RS_SDK.RSDeviceInfo
    Private m_SDKInfo As RS_SDK.RSSDKInfo
    Private m_ImageWidth As Integer
    Private m_ImageHeight As Integer
    ''' <summary>
    ''' An IntPtr carries no size and no ownership. The width and height above sit beside it because
    ''' the pointer has no length of its own, and the garbage collector neither frees nor keeps
    ''' alive the memory at this address. It starts as IntPtr.Zero.
    ''' </summary>
    Private m_ImageData As IntPtr
    Private m_minCount As Integer
    Private m_captureDir As Integer
    ''' <summary>
    ''' The custom segment size and the capture rectangle are six independent Integers, all 0 until
    ''' set. With those defaults the rectangle is empty and the segment size is zero.
    ''' </summary>
    Private m_nCustomSegWidth As Integer
    Private m_nCustomSegHeight As Integer
    Private m_nCustomCaptX As Integer
    Private m_nCustomCaptY As Integer
    Private m_nCustomCaptW As Integer
    Private m_nCustomCaptH As Integer

    ''' <summary>
    ''' Five Public Long constants with the consecutive values 1 to 5. Because 3 equals 1 Or 2, they
    ''' work as distinct codes to compare with =, not as bit flags to combine. As Public Const
    ''' members, they are read as Form1.RS_SAVE and so on without a form instance.
    ''' </summary>
    Public Const RS_SAVE As Long = &H1
    Public Const RS_ENLARGE As Long = &H2
    Public Const RS_SEGMENT As Long = &H3
    Public Const RS_SEGMENTSAVE As Long = &H4
    Public Const RS_SEQCHECK As Long = &H5

    ''' <summary>
    ''' A delegate held in a field stays reachable as long as the form is, so the garbage collector
    ''' cannot reclaim it while this reference remains. Setting the field to Nothing gives up that
    ''' guarantee.
    ''' </summary>
    Private previewCallback As RS_SDK.RSRawCaptureCallback

    '' Advanced preview callback.
    Private advPreviewCallback As RS_SDK.RSAdvPreviewCallback

    ''' <summary>
    ''' This field has the same delegate type as previewCallback but is a separate field, so the two
    ''' delegates can be held and replaced independently.
    ''' </summary>
    Private captureCallback As RS_SDK.RSRawCaptureCallback

    '' Keypad callback, kept here while the device may call it.
    Private keyActivateCallback As RS_SDK.RSKeypadCallback

    '' Auto Capture thread
    Private autoCaptureThread As Thread

    '' Captured images
    Private autoCapturedImageWidth As Integer
    ''' <summary>
    ''' This second set of width, height and pointer is distinct from m_ImageWidth, m_ImageHeight
    ''' and m_ImageData, so writing one set never overwrites the other.
    ''' </summary>
    Private autoCapturedImageHeight As Integer
    ''' <summary>
    ''' Like m_ImageData, this pointer starts as IntPtr.Zero and has no size of its own, so any read
    ''' through it depends on the two dimensions above.
    ''' </summary>
    Private autoCapturedImageData As IntPtr

    Private m_previewMode As PrevMode
    ''' <summary>
    ''' m_bDirectDraw and m_bCaptureModeSelected both start False and stay so until something
    ''' assigns them.
    ''' </summary>
    Private m_bDirectDraw As Boolean
    Private m_bCaptureModeSelected As Boolean

    ''' <summary>
    ''' Mode, slap type and finger count are stored as plain Integers, all 0 until set, so a value
    ''' here means only what its assignments and comparisons give it.
    ''' </summary>
    Private m_captureMode As Integer
    Private m_slapType As Integer
    Private m_fingerCount As Integer

    '' Following variables are used for seq checking...
    Private m_numOfTargetFingers As Integer
    ''' <summary>
    ''' These counts are kept apart from the lengths of the arrays below, so they agree only if
    ''' whatever allocates the arrays keeps them in step.
    ''' </summary>
    Private m_numOfTargets As Integer
    ''' <summary>
    ''' This is a jagged array, so each target gets its own Byte array and images of different sizes
    ''' can sit side by side without a shared row length. The outer array and every inner one are
    ''' Nothing until allocated, so indexing before that throws NullReferenceException.
    ''' </summary>
    Private m_pSeqCheckTargetImages()() As Byte
    ''' <summary>
    ''' Widths, heights and slap types are separate arrays. Index i refers to the same target in all
    ''' of them and in the image array only when they are filled together, and an index past any
    ''' array's upper bound throws IndexOutOfRangeException.
    ''' </summary>
    Private m_nSeqCheckTargetWidths() As Integer
    Private m_nSeqCheckTargetHeights() As Integer
    Private m_nSeqCheckTargetSlapTypes() As Integer

End Class
