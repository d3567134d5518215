Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Windows.Forms

Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents rightFingers As System.Windows.Forms.CheckedListBox
    Friend WithEvents leftFingers As System.Windows.Forms.CheckedListBox
    Friend WithEvents selMinFingerCount As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents selCaptureDir As System.Windows.Forms.ComboBox
    Friend WithEvents segHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents segWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents setSegmentSize As System.Windows.Forms.CheckBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents customCaptX As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents customCaptH As System.Windows.Forms.TextBox
    Friend WithEvents customCaptY As System.Windows.Forms.TextBox
    Friend WithEvents customCaptW As System.Windows.Forms.TextBox
    Friend WithEvents BtnAdvCallback As System.Windows.Forms.RadioButton
    Friend WithEvents BtnCallback As System.Windows.Forms.RadioButton
    Friend WithEvents BtnDirectDraw As System.Windows.Forms.RadioButton
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents captureGuideMsg As System.Windows.Forms.TextBox
    Friend WithEvents SeqChec As System.Windows.Forms.GroupBox
    Friend WithEvents SeqCheckListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TxtBoxSerialNum As System.Windows.Forms.TextBox

#Region " Windows Form Designer generated code "

#End Region

End Class
