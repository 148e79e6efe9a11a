' Converts one MP3, WMA or WAV file to a 22.05 kHz mono WAV by running ffmpeg.exe as a hidden
' child process. The input path comes from the open dialog or from dropping a single file on the
' form. Both routes go through the InputFile setter, which checks the extension and enables the
' convert button. The convert handler writes 1.wav or 2.wav, as chosen in the combo box, next to
' the input. It asks before overwriting, waits for ffmpeg and reports the result in the status
' label.
Imports System.IO

Public Class frmMain
    ''' <summary>
    ''' A relative name, so it is looked up from the current directory at load and when the process
    ''' starts.
    ''' </summary>
    Private Const ExeName As String = "ffmpeg.exe"
    Private m_InputFile As String

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblStatus.Text = ""
        cboNumber.Items.Add("1")
        cboNumber.Items.Add("2")
        cboNumber.SelectedIndex = 0

        ' If ffmpeg is missing at startup, both buttons stay disabled for the whole session.
        If Not FileIO.FileSystem.FileExists(ExeName) Then
            lblStatus.Text = "エラー:ffmpeg.exeがありません"
            btnOpen.Enabled = False
            btnJob.Enabled = False
        End If

    End Sub

    Private Property InputFile As String
        Get
            Return m_InputFile
        End Get
        Set(value As String)
            'ファイル名拡張子でチェック
            Dim ext As String = Path.GetExtension(value)
            ' The True argument makes each comparison ignore case, so ".Mp3" passes. A rejected
            ' file leaves the previous path and text box unchanged but disables conversion.
            If String.Compare(ext, ".MP3", True) = 0 Or String.Compare(ext, ".WMA", True) = 0 Or String.Compare(ext, ".WAV", True) = 0 Then
                m_InputFile = value
                txtPathName.Text = m_InputFile
                ' Moves the caret to the end so the file name stays visible when the path is
                ' longer than the box.
                txtPathName.SelectionStart = txtPathName.TextLength
                btnJob.Enabled = True
            Else
                btnJob.Enabled = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' 変換して出力するボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnJob_Click(sender As Object, e As EventArgs) Handles btnJob.Click

        lblStatus.Text = ""

        ' Checks again at click time because the file may have been moved or deleted since it was
        ' chosen.
        If Not FileIO.FileSystem.FileExists(InputFile) Then
            lblStatus.Text = "エラー:入力ファイルがありません"
            Exit Sub
        End If

        Dim args As String
        Dim exportPathName As String
        '入力ファイルと同じフォルダに(1or2).wavとする
        Dim exportDir As String = FileIO.FileSystem.GetFileInfo(InputFile).DirectoryName
        ' For example, C:\a\song.mp3 with "2" selected gives C:\a\2.wav.
        exportPathName = Path.Combine(exportDir, cboNumber.SelectedItem.ToString & ".wav")

        'このファイルはすでに存在する?
        If FileIO.FileSystem.FileExists(exportPathName) Then
            ' No returns before ffmpeg runs. On Yes, the -y option in args lets ffmpeg overwrite
            ' without a prompt, since its window is hidden.
            If MessageBox.Show(exportPathName & "がすでに存在します。上書きして良いですか?", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        '16bitPCM/22.05kHz/mono（singleチャンネル）に変換する
        args = "-i """ & InputFile & """" & " -y -ar 22050 -ac 1 """ & exportPathName & """"

        ' Both paths are quoted so spaces survive. -ar 22050 sets the sample rate and -ac 1 sets
        ' one channel.
        Using exe As New Process()
            exe.StartInfo.FileName = ExeName
            exe.StartInfo.Arguments = args
            exe.StartInfo.WindowStyle = ProcessWindowStyle.Hidden 'ウィンドウ非表示

            exe.Start()
            ' Blocks the UI thread, so the form does not respond until the conversion finishes.
            exe.WaitForExit()
            ' Exiting inside Using still disposes the process object.
            If exe.ExitCode <> 0 Then
                lblStatus.Text = "エラー:変換に失敗しました"
                Exit Sub
            End If
        End Using
        If chkShow.Checked Then
            Process.Start(exportDir)  'エクスプローラで表示
        End If

        lblStatus.Text = exportPathName & " 出力完了"

    End Sub

    ''' <summary>
    ''' 音声ファイル名参照ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        Dim dlgOpen As New OpenFileDialog
        dlgOpen.Filter = "音声ファイル(*.mp3;*.wma;*.wav)|*.mp3;*.wma;*.wav|すべてのファイル(*.*)|*.*"
        dlgOpen.FilterIndex = 1
        dlgOpen.Title = "音声ファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元する
        dlgOpen.RestoreDirectory = True
        ' ファイルが存在しないときに、警告を表示する
        dlgOpen.CheckFileExists = True
        ' パスが存在しないときに、警告を表示する
        dlgOpen.CheckPathExists = True

        'OKボタンがクリックされたとき、選択したファイルの列を返す
        If dlgOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The "all files" filter can return any file, so the setter's extension check does the
            ' real filtering.
            InputFile = dlgOpen.FileName
        End If

    End Sub

    ''' <summary>
    ''' ドラッグされたとき処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmMain_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' ドロップされたのがファイルの時
            Dim fileNames = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
            'ドラッグされたファイルの数は1のときだけ受け入れ
            If fileNames.Length = 1 Then
                ' Copy is what lets DragDrop fire; None refuses multiple files or non-file data.
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            ' ドロップされたのがファイルでないとき
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub frmMain_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop

        Dim fileNames = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
        If fileNames.Length = 1 Then
            InputFile = fileNames(0)
        End If

    End Sub

    Private Sub mnuAbout_Click(sender As Object, e As EventArgs) Handles mnuAbout.Click
        Dim abt As New AboutBox1
        abt.ShowDialog()
    End Sub
End Class
