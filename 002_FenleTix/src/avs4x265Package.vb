' Declares the avs4x265 package: its name, executable file, website and a short description of its
' role.
Imports FenleTix.UI
Imports System.ComponentModel

Namespace FenleTix
Public Class avs4x265Package
    Inherits Package

    Sub New()
        Name = "avs4x265"
        Filename = "avs4x265.exe"
        Website = "http://forum.doom9.org/showthread.php?t=169607"
        Description = "Pipes video from AviSynth to x265."
    End Sub
End Class
End Namespace
