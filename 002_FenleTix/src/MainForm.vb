Imports System.Drawing.Drawing2D
Imports FenleTix.UI

Namespace FenleTix
''' <summary>
''' Main application window, built on FormBase.
''' </summary>
Public Class MainForm
    Inherits FormBase
End Class
End Namespace
