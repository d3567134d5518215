Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives a shown Form1 as a user does, with the scanner stand-in behind it. Each test gets a new
''' window; closing it releases the devices. What the stand-in writes on standard error is caught
''' in a file so that a test can read what the device did.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    <DllImport("libc", SetLastError:=True)> Private Shared Function open(ByVal path As String, ByVal flags As Integer, ByVal mode As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function dup2(ByVal oldFd As Integer, ByVal newFd As Integer) As Integer
    End Function
    <DllImport("RS_SDK")> Protected Shared Function RS_StandInPressKey(ByVal deviceHandle As Integer, ByVal keyCode As UInt32) As Integer
    End Function

    Private Shared ReadOnly logPath As String = CatchStandardError()
    Private ReadOnly logStart As Long = New FileInfo(logPath).Length
    Protected ReadOnly form As New RealScanUIVBDNet.Form1()
    Protected ReadOnly dialogs As New List(Of String)
    Protected ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Private Shared Function CatchStandardError() As String
        Dim file As String = Path.GetTempFileName()
        dup2(open(file, &H441, &O644), 2) ' O_WRONLY | O_CREAT | O_APPEND
        Return file
    End Function

    Public Sub New()
        Environment.SetEnvironmentVariable("RS_SDK_PLATEN", Nothing)
        form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If form.BtnStopCapture.Enabled Then form.BtnStopCapture.PerformClick()
        WaitFor(Function() False, 200)
        form.Close()
        Application.DoEvents()
        Control.CheckForIllegalCrossThreadCalls = False
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>The message box at the top, without the terminating zero the program keeps.</summary>
    Protected ReadOnly Property Message As String
        Get
            Return form.TxtBoxMSG.Text.TrimEnd(ChrW(0))
        End Get
    End Property

    ''' <summary>What the stand-in device has written since the test began.</summary>
    Protected Function DeviceLog() As String
        Using stream As New FileStream(logPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            stream.Position = logStart
            Return New StreamReader(stream).ReadToEnd()
        End Using
    End Function

    ''' <summary>Pumps the window's messages until the condition holds or the time is up.</summary>
    Protected Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 5000) As Boolean
        Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        While Not condition() AndAlso watch.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return condition()
    End Function

    Protected Sub OpenDevice()
        form.BtnInitSDK.PerformClick()
        form.BtnInitDevice.PerformClick()
    End Sub

    ''' <summary>
    ''' Answers the next dialog the program shows by clicking the button with this text; a
    ''' message box's text, or else the dialog's title, is kept in dialogs.
    ''' </summary>
    Protected Sub Answer(ByVal buttonText As String)
        Dim timer As New System.Windows.Forms.Timer()
        timer.Interval = 50
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms
                    If dialog Is form Then Continue For
                    Dim button As Button = FindButton(dialog, buttonText)
                    If button Is Nothing Then Continue For
                    Dim text As Reflection.FieldInfo = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    dialogs.Add(If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog))))
                    timer.Dispose()
                    button.PerformClick()
                    Exit For
                Next
            End Sub
        timer.Start()
    End Sub

    Private Shared Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then Return CType(child, Button)
            Dim found As Button = FindButton(child, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A path in a new empty folder, for a file dialog: Mono's dialog can deadlock when it is
    ''' answered while it still makes thumbnails of the images in its folder.
    ''' </summary>
    Protected Function NewFile(ByVal name As String) As String
        Return Path.Combine(Directory.CreateDirectory(Path.Combine(folder, Path.GetRandomFileName())).FullName, name)
    End Function

    ''' <summary>Lays a binary PGM image on the sensor; pixel(x, y) gives each grey value.</summary>
    Protected Sub Platen(ByVal width As Integer, ByVal height As Integer, ByVal pixel As Func(Of Integer, Integer, Integer))
        Dim file As String = Path.Combine(folder, "platen.pgm")
        Using stream As New FileStream(file, FileMode.Create)
            Dim header() As Byte = Text.Encoding.ASCII.GetBytes("P5" & vbLf & width & " " & height & vbLf & "255" & vbLf)
            stream.Write(header, 0, header.Length)
            For y As Integer = 0 To height - 1
                For x As Integer = 0 To width - 1
                    stream.WriteByte(CByte(pixel(x, y)))
                Next
            Next
        End Using
        Environment.SetEnvironmentVariable("RS_SDK_PLATEN", file)
    End Sub
End Class
