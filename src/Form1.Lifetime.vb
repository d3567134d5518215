Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for COM-based parts such as the common
    ''' dialogs, so SaveFileDialog depends on this attribute.
    ''' </summary>
    <System.STAThread()>
    Public Shared Sub Main()
        ' The default instance from My.Forms is shown here, and Run returns only after that form
        ' closes, which ends the program.
        System.Windows.Forms.Application.Run(My.Forms.Form1)
    End Sub

#Region " Windows ìð÷ ìâº ÊóÐ¼¢]´ð  "

    ' Windows ìð÷ ìâº ÊóÐ¼¢]Ì ×ÐÈ1ä Microsoft Windows Form à¥ÄÑ `.
    '  Ñ¥Ç ÊóÐ¼¢] Éï±á Ñ˘ðÅÑÄ̼ý `°Ù ±¡ÈÕÌÝ̘ Äĸ ìܺ.
    '  (ÕȨá Visual Basic .NET Ö½ÞÄ)


    Public Sub New()
        MyBase.New()

        ' These fields are set before InitializeComponent so that any handler raised while the
        ' designer code sets control properties sees these values instead of bare defaults.
        m_captureDir = 0
        ' No capture thread exists until one is started, so code that checks this field must
        ' expect Nothing.
        autoCaptureThread = Nothing
        m_bDirectDraw = False
        m_bCaptureModeSelected = False
        m_captureMode = 0
        m_slapType = 6
        m_fingerCount = 0
        m_numOfTargetFingers = 0
        ' An upper bound of 4 gives five elements, indices 0 to 4. All four target arrays are
        ' created with the same bound; keep them equal if one is resized.
        m_pSeqCheckTargetImages = New Byte(4)() {}
        m_nSeqCheckTargetWidths = New Integer(4) {}
        m_nSeqCheckTargetHeights = New Integer(4) {}
        m_nSeqCheckTargetSlapTypes = New Integer(4) {}

        'Windows ìð÷ ìâº ¼³É̼­÷ ´ôÐì
        InitializeComponent()

        'InitializeComponent() ìâÅ ¼´ðÅÑ¡Ì ÐÆñÕȨá ´ñ ÊÕ±Ù¨±Ð ó½ÕäÝÍ 
        '¼­÷ÐÂüÜ×±Ù ÌÕܸ¡
        'Initializations are added after InitializeComponent() call

    End Sub

    'Form ÊóÐ¼¢]Ì dispose̼­ ÝС ìð÷´Ä Í¨ÐÌ Dispose
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form ±È¼¼ÑºÄܿ̀ Í¾Æ¾Í¼ÆÄ Äġ´ ®©¯ Ù(Windows Form Designer)¸¦ »¼Åèؽ 
    ' ÃÅ̼­÷´Å Ø¤È 4_4_opjÄÅа  ÊÕÄĴÀ±Ù¨Ìɸä]Ø¤±Ù].  
    ' ä|Äá¼³ì¸¦ Windows Form Designer¸¦ »¼Åèؽ  ¼ö¿ÉÅ Äܹ¾Ì¼­÷ »¼ÅèÑÁô Ø¤ÔÀ¸Ö  ¼­ó¸ø»ì¸¦ 
    ' ̼¼áÅ Äܹ¾ØÜ¾ `´ñ´Ù.  Windows Form Designer¿¡ »¼ÅèÑÁô ä|ÄÅаİ Cinit¸¦ »¼ÅèÑÀ`Ä´ 
    '±¼ Ìɸä]Ø¤¿ ÕȼôÈ ¸ø»ìÌ °©  Ñ¡»¡Ð´ñ
#End Region

End Class
