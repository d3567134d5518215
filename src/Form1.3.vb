Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Windows.Forms


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

End Class
