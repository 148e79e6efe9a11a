' Stand-in for one framework member, Process.Start(folder), which frmMain uses to show the output
' folder. Debian 12's Mono 6.8 finds xdg-open and then gives up without running it, so that call
' always throws "Cannot find the specified file". This hands the path on to xdg-open itself.
' Everything else, New Process() for ffmpeg.exe among it, stays the real Process.
Public Class Process
    Inherits System.Diagnostics.Process

    Overloads Shared Function Start(fileName As String) As System.Diagnostics.Process
        Return System.Diagnostics.Process.Start(New ProcessStartInfo("xdg-open", """" & fileName & """") With {.UseShellExecute = False})
    End Function
End Class
