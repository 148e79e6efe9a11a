' Drives frmMain as the program joins it, with a temporary folder holding ffmpeg.exe as the
' current directory. All tests are in this one class so that they do not run in parallel.
Public Class FrmMainTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(dir)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ffmpeg.exe"), Path.Combine(dir, "ffmpeg.exe"))
        Environment.CurrentDirectory = dir
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Directory.Delete(dir, True)
    End Sub

    ' frmMain with its protected drag events reachable
    Private Class TestForm
        Inherits frmMain

        Function Drop(data As Object, Optional format As String = "FileDrop") As DragDropEffects
            Dim e As New DragEventArgs(New DataObject(format, data), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
            OnDragEnter(e)
            If e.Effect <> DragDropEffects.None Then OnDragDrop(e)
            Return e.Effect
        End Function
    End Class

    Private Shared Function Open() As TestForm
        Dim f As New TestForm
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub Start_ChecksForFfmpegInCurrentDirectory()
        Using f = Open()
            Assert.Equal("", f.lblStatus.Text)
            Assert.True(f.btnOpen.Enabled And f.btnJob.Enabled)
            Assert.Equal({"1", "2"}, f.cboNumber.Items.Cast(Of String))
            Assert.Equal("1", f.cboNumber.SelectedItem)
        End Using
        File.Delete(Path.Combine(dir, "ffmpeg.exe"))
        Using f = Open()
            Assert.Equal("エラー:ffmpeg.exeがありません", f.lblStatus.Text)
            Assert.False(f.btnOpen.Enabled Or f.btnJob.Enabled)
        End Using
    End Sub

End Class
