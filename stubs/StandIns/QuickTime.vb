' Stand-in for the QuickTime player control (a renderer and a device, not rebuilt here). It makes
' no sound: it keeps the loaded track's length and position as the player does, in milliseconds,
' and prints one line for each load, play, stop and volume change.
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Windows.Forms

Namespace AxQTActiveXPlugin

    Public Class AxQTActiveXPlugin
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly played As New Stopwatch
        Private length As Long

        Public Property OcxState As AxHost.State

        ''' <summary>Loads the file that a "file:\\" URL names and starts it, as the control's
        ''' autoplay does. The length is the file's size taken at 128 kbit/s.</summary>
        Public Sub SetURL(ByVal url As String)
            Dim file As String = url.Substring(url.IndexOf(":"c) + 1).TrimStart("\"c, "/"c)
            Using stream As New FileStream(file, FileMode.Open, FileAccess.Read)
                length = stream.Length * 8 \ 128
            End Using
            played.Reset()
            Console.WriteLine("QuickTime: load " & file & " (" & length & " ms)")
            Play()
        End Sub

        Public Sub Play()
            played.Start()
            Console.WriteLine("QuickTime: play at " & GetTime() & " ms")
        End Sub

        ''' <summary>Pauses; the position is kept, so Play resumes from it.</summary>
        Public Sub [Stop]()
            played.Stop()
            Console.WriteLine("QuickTime: stop at " & GetTime() & " ms")
        End Sub

        Public Sub SetVolume(ByVal level As Integer)
            Console.WriteLine("QuickTime: volume " & level)
        End Sub

        Public Function GetTime() As Long
            Return Math.Min(played.ElapsedMilliseconds, length)
        End Function

        Public Function GetEndTime() As Long
            Return length
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
