Imports Microsoft.DirectX.AudioVideoPlayback
Imports System.IO.File
Imports System.Threading
Imports System.IO.Ports


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
