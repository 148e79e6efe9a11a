' Drives frmMain as the program joins it, with a temporary folder holding ffmpeg.exe as the
' current directory. All tests are in this one class so that they do not run in parallel.
Public Class FrmMainTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own freshly named folder
    ''' under the temp directory.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' frmMain looks for ffmpeg.exe in the current directory when it loads, so each folder gets
        ' its own copy.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ffmpeg.exe"), Path.Combine(dir, "ffmpeg.exe"))
        ' Relative paths now resolve into the folder, so ffmpeg's outputs and the converted 1.wav
        ' or 2.wav land here.
        Environment.CurrentDirectory = dir
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Leaves the folder before deleting it recursively, together with ffmpeg.exe and every
        ' file a test wrote.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Directory.Delete(dir, True)
    End Sub

    ' frmMain with its protected drag events reachable
    Private Class TestForm
        Inherits frmMain

        Function Drop(data As Object, Optional format As String = "FileDrop") As DragDropEffects
            ' Offers the data under the given format with every effect allowed and none chosen, so
            ' OnDragEnter alone decides acceptance.
            Dim e As New DragEventArgs(New DataObject(format, data), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
            OnDragEnter(e)
            ' As in a real drag, a drop the form refused on enter never reaches OnDragDrop.
            If e.Effect <> DragDropEffects.None Then OnDragDrop(e)
            Return e.Effect
        End Function
    End Class

    Private Shared Function Open() As TestForm
        Dim f As New TestForm
        ' Showing raises Load, so the form's startup state can be asserted right away.
        f.Show()
        Return f
    End Function

    ' ffmpeg makes a one-second tone in the test folder
    Private Function MakeInput(name As String) As String
        ' The lavfi sine source makes the tone, and ffmpeg picks the container from the name's
        ' extension. Waiting ensures the file is complete before a test uses it.
        Process.Start(New ProcessStartInfo("ffmpeg", "-loglevel error -f lavfi -i sine=duration=1 " & name) With {.UseShellExecute = False}).WaitForExit()
        Return Path.Combine(dir, name)
    End Function

    ' Runs act and, once a modal dialog opens meanwhile, answer on it
    Private Shared Sub WithDialog(act As Action, answer As Action(Of Form))
        ' The act usually blocks in ShowDialog. The modal loop still processes the timer's ticks,
        ' so the answer runs while the dialog is open.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each frm As Form In Application.OpenForms
                                       If frm.Modal Then
                                           ' Stopping first means a dialog is answered only once,
                                           ' even if answering it takes longer than a tick.
                                           t.Stop()
                                           answer(frm)
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            act()
        End Using
    End Sub

    ''' <summary>
    ''' Searches depth-first, testing each control before its children, and returns the first match
    ''' of type T, or Nothing.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(parent As Control, match As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso match(DirectCast(c, T)) Then Return DirectCast(c, T)
            Dim inner = Find(c, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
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
            ' The check runs on load, so a new form is needed to see how it reacts to ffmpeg.exe
            ' being gone.
            Assert.Equal("エラー:ffmpeg.exeがありません", f.lblStatus.Text)
            Assert.False(f.btnOpen.Enabled Or f.btnJob.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Browse_TakesTheFileChosenInTheDialog()
        Dim tone = MakeInput("tone.mp3")
        Using f = Open()
            ' Disabled first, so the later assertion shows that picking a file is what enables it.
            f.btnJob.Enabled = False
            WithDialog(AddressOf f.btnOpen.PerformClick,
                       Sub(dlg)
                           ' The file name box is matched as exactly a ComboBox with empty text,
                           ' so derived combo boxes in the dialog are skipped.
                           Find(Of ComboBox)(dlg, Function(c) c.GetType() Is GetType(ComboBox) And c.Text = "").Text = tone
                           Find(Of Button)(dlg, Function(b) b.Text = "Open").PerformClick()
                       End Sub)
            Assert.Equal(tone, f.txtPathName.Text)
            Assert.True(f.btnJob.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Convert_DroppedFileToWavForTheChosenChannel()
        Dim tone = MakeInput("tone.mp3")
        Dim wav = Path.Combine(dir, "2.wav")
        ' the file manager stand-in writes down the folder it was asked to show
        Dim shown = Path.Combine(dir, "shown.txt")
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > " & shown & vbLf)
        ' Without the execute bit, the script could not be run when the output folder is shown.
        Process.Start("chmod", "+x xdg-open").WaitForExit()
        Using f = Open()
            Assert.Equal(DragDropEffects.Copy, f.Drop({tone}))
            ' Index 1 is "2", and the output is named after the chosen number, hence 2.wav.
            f.cboNumber.SelectedIndex = 1
            f.chkShow.Checked = True
            f.btnJob.PerformClick()
            Assert.EndsWith("出力完了", f.lblStatus.Text)
        End Using
        ' ffmpeg has finished by then: the RIFF size is already right
        Dim head = File.ReadAllBytes(wav)
        ' The RIFF size counts everything after its own 8 bytes of id and size field.
        Assert.Equal(head.Length - 8, BitConverter.ToInt32(head, 4))
        Assert.Equal("RIFF", Text.Encoding.ASCII.GetString(head, 0, 4))
        Assert.Equal("WAVE", Text.Encoding.ASCII.GetString(head, 8, 4))
        ' In the canonical header, offset 22 holds the channel count, 24 the sample rate and 34
        ' the bits per sample: mono, 22050 Hz, 16-bit.
        Assert.Equal(1S, BitConverter.ToInt16(head, 22))
        Assert.Equal(22050, BitConverter.ToInt32(head, 24))
        Assert.Equal(16S, BitConverter.ToInt16(head, 34))
        ' The script's echo adds a newline, and the folder shown must be the one holding the
        ' output.
        Assert.Equal(dir & vbLf, File.ReadAllText(shown))
    End Sub

    <Fact>
    Public Sub Drop_TakesOneAudioFileOnly()
        ' The upper-case extension shows the audio check ignores case.
        Dim tone = MakeInput("tone.WAV")
        Using f = Open()
            Assert.Equal(DragDropEffects.Copy, f.Drop({tone}))
            Assert.Equal(tone, f.txtPathName.Text)
            Assert.True(f.btnJob.Enabled)
            ' A non-audio file is still accepted on enter, but the drop keeps the old path and
            ' disables conversion.
            Assert.Equal(DragDropEffects.Copy, f.Drop({Path.Combine(dir, "ffmpeg.exe")}))
            Assert.Equal(tone, f.txtPathName.Text)
            Assert.False(f.btnJob.Enabled)
            Assert.Equal(DragDropEffects.None, f.Drop({tone, tone}))
            Assert.Equal(DragDropEffects.None, f.Drop(tone, DataFormats.Text))
        End Using
    End Sub

    <Fact>
    Public Sub Convert_WithTheInputUnreadableOrGone_ReportsItAndWritesNothing()
        Dim tone = Path.Combine(dir, "tone.mp3")
        ' The name looks like audio, but ffmpeg cannot decode the contents, so conversion fails.
        File.WriteAllText(tone, "not audio")
        Using f = Open()
            f.Drop({tone})
            f.btnJob.PerformClick()
            Assert.Equal("エラー:変換に失敗しました", f.lblStatus.Text)
            File.Delete(tone)
            f.btnJob.PerformClick()
            Assert.Equal("エラー:入力ファイルがありません", f.lblStatus.Text)
        End Using
        ' Neither failure leaves an output for the default number 1.
        Assert.False(File.Exists(Path.Combine(dir, "1.wav")))
    End Sub

    <Fact>
    Public Sub Convert_AsksBeforeOverwriting()
        Dim tone = MakeInput("tone.mp3")
        Dim wav = Path.Combine(dir, "1.wav")
        File.WriteAllText(wav, "keep")
        Using f = Open()
            f.Drop({tone})
            Dim question As String = Nothing
            WithDialog(AddressOf f.btnJob.PerformClick,
                       Sub(box)
                           question = box.Text
                           ' Declining must leave the existing file untouched and the status
                           ' empty.
                           Find(Of Button)(box, Function(b) b.Text = "No").PerformClick()
                       End Sub)
            Assert.Equal("確認", question)
            Assert.Equal("", f.lblStatus.Text)
        End Using
        Assert.Equal("keep", File.ReadAllText(wav))
    End Sub

    <Fact>
    Public Sub About_ShowsNameAndVersion_AndOkClosesIt()
        Using f = Open()
            Dim about As AboutBox1 = Nothing
            Dim shown As String = Nothing
            WithDialog(AddressOf f.mnuAbout.PerformClick,
                       Sub(dlg)
                           about = DirectCast(dlg, AboutBox1)
                           shown = about.lblProductName.Text & " " & about.lblVersion.Text
                           about.btnOK.PerformClick()
                       End Sub)
            Assert.Equal("WSコンバータ Version 1.0.0.0", shown)
            ' OK closed the dialog, so it is no longer visible.
            Assert.False(about.Visible)
        End Using
    End Sub
End Class
