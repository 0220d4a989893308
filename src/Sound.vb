' A dialog for choosing a sound file, previewing it at a relative volume, and saving the path and
' volume either as the default or onto URL(0). WAV files play through My.Computer.Audio, with the
' wave-out volume set directly; other formats go through a WPF MediaPlayer, whose Volume property
' is set instead. The wavFile flag is refreshed whenever the path text changes, and it decides
' which player setVolume, btnPlay_Click and the stop branch use. The play button's caption doubles
' as the play/stop state. Closing the form stops both players.
Imports System.IO
Imports System.Windows.Forms
Imports System.Net.Http

Public Class Sound

    ''' <summary>
    ''' 再生終了のイベント
    ''' </summary>
    Private WithEvents MdPlayer2 As New Windows.Media.MediaPlayer
    Private Event MediaEnded As EventHandler

    ''' <summary>
    ''' Restores the Play caption when MediaPlayer playback finishes, so the next click starts
    ''' playback again instead of trying to stop it.
    ''' </summary>
    Public Sub MdPlayer2_MediaEnded(sender As Object, e As EventArgs) Handles MdPlayer2.MediaEnded
        btnPlay.Text = My.Resources.Play_Sound
    End Sub

    Private Sub Sound_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Stops both players so no sound outlives the dialog, and lets go of the previewed
            ' file; any error here is ignored.
            My.Computer.Audio.Stop()
            MdPlayer2.Stop()
            MdPlayer2.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Sound_Load(sender As Object, e As EventArgs) Handles Me.Load
        btnPlay.Text = My.Resources.Play_Sound
        txtSound.SelectionStart = 0
        ' Runs the text-change logic once so the buttons, tooltip and wavFile match the path the
        ' dialog opens with; an empty path leaves them untouched.
        txtSound_TextChanged(sender, e)
        udVolume.ContextMenu = New ContextMenu
    End Sub
    ''' <summary>
    ''' 音源ファイル設定
    ''' </summary>
    Private Sub txtSound_TextChanged(sender As Object, e As EventArgs) Handles txtSound.TextChanged
        ' Clearing the text does not disable the controls or reset wavFile; btnPlay_Click exits on
        ' its own when the path is empty.
        If txtSound.Text <> "" Then
            btnOK.Enabled = True
            btnPlay.Enabled = True
            udVolume.Enabled = True

            ToolTip1.SetToolTip(txtSound, txtSound.Text)
            btnPlay.Text = My.Resources.Play_Sound

            ' The extension test ignores case, so "chime.WAV" is treated as WAV while "chime.mp3"
            ' goes to the MediaPlayer.
            wavFile = txtSound.Text.EndsWith(".wav", StringComparison.CurrentCultureIgnoreCase)
        End If
    End Sub

    Dim wavFile As Boolean
    Dim soundVol As Single

    ''' <summary>
    ''' 再生する相対音量（％） の設定
    ''' </summary>
    Private Sub udVolume_ValueChanged(sender As Object, e As EventArgs) Handles udVolume.ValueChanged

        ' Converts the percentage to a fraction, e.g. 50 becomes 0.5.
        soundVol = CSng(udVolume.Value / 100)
        If txtSound.Text <> "" Then
            setVolume()
        End If
    End Sub

    Private Sub setVolume()
        If txtSound.Text <> "" Then
            If wavFile Then
                ' With wavFile
                ' if Left = Right, use the safe interface "waveOutSetVolume" too
                '    16-bit  |  15 – 0 |  31 - 16
                ' 4-16 Hex 0000-ffff ffff-0000
                Dim hexvalue As String = "000" & Hex(65535 * soundVol)
                ' Pads to at least four hex digits and keeps the last four. For example, 1% gives
                ' 655.35, Hex yields "28F", and "00028F" trims to "028F"; 100% gives "FFFF".
                hexvalue = hexvalue.Substring(hexvalue.Length - 4, 4)
                ' The same word is repeated for the low (left) and high (right) channel halves, so
                ' both channels get equal volume.
                waveOutSetVolume(0, CType("&H" & hexvalue & hexvalue, Long))
            Else
                ' With MP3, MID
                ' with MCI_Player rather than uncomptete "waveOutSetVolume"
                MdPlayer2.Volume = soundVol
            End If
        End If
    End Sub

    ''' <summary>
    ''' 保存
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' A Tag of "" stores the choice as the default sound and volume; any other Tag stores it
        ' as URL(0)'s custom sound.
        If btnOK.Tag Is "" Then
            DefaultSound = txtSound.Text.Trim
            DefaultVolume = CInt(udVolume.Value)
        Else
            URL(0).CustomSound = txtSound.Text.Trim
            URL(0).CustomVolume = CInt(udVolume.Value)
        End If
        SettingChanged = True

        Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' 変更破棄
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
        Me.Dispose()
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        'ファイルを開くダイアログの表示
        Dim dialog As New OpenFileDialog()

        ' Stops any MediaPlayer preview before another file is chosen.
        MdPlayer2.Stop()

        ' Holding Ctrl starts the dialog in the chime file's folder. Otherwise it opens the
        ' current path's folder, falling back to the root of the Windows directory if that path
        ' cannot be parsed.
        If (ModifierKeys And Keys.Control) = Keys.Control Then
            dialog.InitialDirectory = IO.Path.GetDirectoryName(ChimeFilePath)
        Else
            Try
                dialog.InitialDirectory = IO.Path.GetDirectoryName(txtSound.Text)
            Catch ex As Exception
                dialog.InitialDirectory = IO.Path.GetPathRoot(Environ("windir"))
            End Try
        End If
        dialog.Filter =
          "sound files|*.wav;*.mp3;*.mid;*.wma"    'リストボックスに表示されるフィルタ
        dialog.FilterIndex = 1  '初期のフィルタのインデックス
        dialog.Title = My.Resources.Custom_Sound    '文字列
        'ダイアログの表示

        'OKボタンがクリックされたとき、選択したファイル名を表示する
        Dim result As DialogResult = dialog.ShowDialog()
        If result = DialogResult.OK Then

            txtSound.Text = dialog.FileName
        End If
        dialog.Dispose()
    End Sub

    Private Sub btnPlay_Click(sender As Object, e As EventArgs) Handles btnPlay.Click
        Dim soundFile As String = txtSound.Text.Trim
        If soundFile = "" Then
            Exit Sub
        ElseIf Not My.Computer.FileSystem.FileExists(soundFile) Then
            MyMsgBox(My.Resources.No_Sound_File, MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If

        Try
            If btnPlay.Text = My.Resources.Play_Sound Then
                setVolume()
                If wavFile Then

                    ' WAV playback blocks until the sound ends, so the button is disabled
                    ' meanwhile and its caption is never switched to Stop.
                    btnPlay.Enabled = False
                    My.Computer.Audio.Play(soundFile, AudioPlayMode.WaitToComplete)
                    btnPlay.Enabled = True
                Else
                    ' MediaPlayer playback is asynchronous, so the caption switches to Stop; the
                    ' next click stops playback, or MediaEnded restores Play.
                    btnPlay.Text = My.Resources.Stop_Process

                    MdPlayer2.Open(New Uri(soundFile))
                    MdPlayer2.Play()

                End If

            Else
                If wavFile Then
                    My.Computer.Audio.Stop()
                Else
                    MdPlayer2.Stop()
                End If

                btnPlay.Text = My.Resources.Play_Sound
            End If

        Catch ex As Exception
            ' Any playback error is reported and the caption reset, and the button is re-enabled
            ' below.
            MyMsgBox(ex.Message, MsgBoxStyle.OkOnly, "")
            btnPlay.Text = My.Resources.Play_Sound
        End Try
        btnPlay.Enabled = True
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ' The path is cleared only after the user confirms with OK.
        If MyMsgBox(My.Resources.Clear_Sound, MsgBoxStyle.OkCancel, "") = MsgBoxResult.Ok Then txtSound.Text = ""
    End Sub

End Class
