' A Windows Forms front end that queues audio files and runs an external command-line tool on each
' one to convert it. The decoder and encoder paths, settings and extensions live in six text boxes
' and are stored as "key = value" lines: a chosen .cfg file can be saved or loaded, and
' Musepaxx.cfg in the current directory is read at startup. Files dropped on the list are kept
' only if they end in the decoder extension. The transcode button first rewrites Musepaxx.cfg from
' the boxes, then hands the tool only a source path and a target path, one queued file at a time.
Imports System.IO

Partial Public Class MusepaxxGUI

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' STAThread is needed so the form and its common dialogs run on a single-threaded apartment.
    ''' </summary>
    <STAThread()> Shared Sub Main()
        Application.Run(New MusepaxxGUI)
    End Sub

    ''' <summary>
    ''' Only the chosen path is stored in the text box; nothing checks that it is a decoder.
    ''' </summary>
    Private Sub btnDec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDec.Click
        Dim FD As OpenFileDialog = New OpenFileDialog()
        FD.Filter = "Executeable (*.exe)|*.exe"
        FD.RestoreDirectory = True

        If FD.ShowDialog() = DialogResult.OK Then
            txtDecLoc.Text = FD.FileName
        End If

    End Sub

    Private Sub btnEnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnc.Click
        Dim FD As OpenFileDialog = New OpenFileDialog()
        FD.Filter = "Executeable (*.exe)|*.exe"
        FD.RestoreDirectory = True

        If FD.ShowDialog() = DialogResult.OK Then
            txtEncLoc.Text = FD.FileName
        End If

    End Sub

    ''' <summary>
    ''' Musepaxx.cfg is rewritten on every click, even when the queue is empty, so the settings on
    ''' screen are on disk before any file is converted.
    ''' </summary>
    Private Sub btnTrans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrans.Click
        Dim SC As StreamWriter = New StreamWriter(CurDir() & "\Musepaxx.cfg", False, System.Text.Encoding.ASCII)
        Dim fstr As String

        SC.WriteLine("decoder_location = " & txtDecLoc.Text)
        SC.WriteLine("decoder_settings = " & txtDecSet.Text)
        SC.WriteLine("decoder_extension = " & txtDecExt.Text)
        SC.WriteLine("encoder_location = " & txtEncLoc.Text)
        SC.WriteLine("encoder_settings = " & txtEncSet.Text)
        SC.WriteLine("encoder_extension = " & txtEncExt.Text)
        SC.Close()
        If lbFiles.Items.Count > 0 Then
            WindowState = FormWindowState.Minimized
            While lbFiles.Items.Count > 0
                ' fstr is a working copy used to build the target. The source argument is still
                ' read from the list item, so it stays the full original path.
                fstr = lbFiles.Items(0)
                If chDir.Checked = False Then
                    ' The decoder extension is dropped and the encoder extension is appended as
                    ' typed, so "song.flac" with ".mp3" gives "song.mp3". Both paths are quoted
                    ' so spaces survive. Wait=True blocks until the tool exits, so files run one
                    ' at a time.
                    Shell(txtMusepaxx.Text & " " & """" & lbFiles.Items(0) & """" & " " & """" & fstr.Substring(0, fstr.Length - txtDecExt.Text.Length) & txtEncExt.Text & """", AppWinStyle.NormalFocus, True)
                Else
                    ' Scan back from the fourth-to-last character to the last separator. The path
                    ' must contain one there. For "C:\in\x.ape" this stops at c=6, keeping
                    ' "\x.ape".
                    Dim c As Integer = 3
                    ' The loop has no upper bound. It stops only on a separator and starts four
                    ' characters from the end.
                    Do
                        c = c + 1
                        If fstr(fstr.Length - c) = Path.DirectorySeparatorChar Then
                            Exit Do
                        End If
                    Loop
                    If fstr(fstr.Length - c) = Path.DirectorySeparatorChar Then
                        ' The file name keeps its leading separator, so "D:\out" becomes
                        ' "D:\out\x.ape".
                        fstr = txtDir.Text + fstr.Substring(fstr.Length - c)
                    End If
                    ' This is the same command as the other branch, but the target is built from
                    ' the rebuilt fstr, so output lands in txtDir under the source's base name.
                    Shell(txtMusepaxx.Text & " " & """" & lbFiles.Items(0) & """" & " " & """" & fstr.Substring(0, fstr.Length - txtDecExt.Text.Length) & txtEncExt.Text & """", AppWinStyle.NormalFocus, True)
                End If
                ' The item is removed only after Shell returns. The head of the list is therefore
                ' always the file being converted. The tool's exit status is not read, so the item
                ' is removed whether or not the conversion worked.
                lbFiles.Items.RemoveAt(0)
            End While
            ' The UI thread is blocked for the whole loop, so the form is restored only after the
            ' last file.
            WindowState = FormWindowState.Normal
        End If
    End Sub

    ''' <summary>
    ''' Only file drops get the Copy effect. With None, Windows Forms does not raise DragDrop, so
    ''' lbFiles_DragDrop sees only file lists.
    ''' </summary>
    Private Sub lbFiles_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lbFiles.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' The filter uses the decoder extension typed at drop time. Later edits to it do not re-filter
    ''' the queue, yet btnTrans_Click trims by the current extension's length. The check is
    ''' case-sensitive, an empty extension admits every file, and duplicates are not rejected.
    ''' </summary>
    Private Sub lbFiles_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lbFiles.DragDrop
        Dim FL As Object = e.Data.GetData(DataFormats.FileDrop)
        Dim fstr As String
        For Each fstr In FL
            If fstr.EndsWith(txtDecExt.Text) = True Then
                lbFiles.Items.Add(fstr)
            End If
        Next
    End Sub

    ''' <summary>
    ''' This dialog alone opens in the current directory, where MusepaxxGUI_Load also looks for
    ''' Musepaxx.exe.
    ''' </summary>
    Private Sub btnMusepaxx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMusepaxx.Click
        Dim FD As OpenFileDialog = New OpenFileDialog()
        FD.InitialDirectory = CurDir()
        FD.Filter = "Executeable (*.exe)|*.exe"
        FD.RestoreDirectory = True

        If FD.ShowDialog() = DialogResult.OK Then
            txtMusepaxx.Text = FD.FileName
        End If

    End Sub

    Private Sub btnLoadSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadSettings.Click
        Dim FD As OpenFileDialog = New OpenFileDialog()
        Dim fstr As String
        FD.Filter = "Musepaxx Config (*.cfg)|*.cfg"
        FD.RestoreDirectory = True
        FD.Multiselect = False
        If FD.ShowDialog() = DialogResult.OK Then
            ' FreeFile returns an unused file number, which every later call on this file uses.
            Dim fnum As Integer = FreeFile()
            FileOpen(fnum, FD.FileName, OpenMode.Input, OpenAccess.Read)
            While Not EOF(fnum)
                fstr = LineInput(fnum)
                ' Each line must follow the "key = value" layout written by Save settings. The
                ' value follows the key and " = ": from the 20th character on, or from the 21st for
                ' the extension keys.
                If fstr.StartsWith("d") Then
                    If fstr.StartsWith("decoder_location") Then
                        txtDecLoc.Text = Mid(fstr, 20)
                    ElseIf fstr.StartsWith("decoder_settings") Then
                        txtDecSet.Text = Mid(fstr, 20)
                    ElseIf fstr.StartsWith("decoder_extension") Then
                        txtDecExt.Text = Mid(fstr, 21)
                    End If
                ElseIf fstr.StartsWith("e") Then
                    If fstr.StartsWith("encoder_location") Then
                        txtEncLoc.Text = Mid(fstr, 20)
                    ElseIf fstr.StartsWith("encoder_settings") Then
                        txtEncSet.Text = Mid(fstr, 20)
                    ElseIf fstr.StartsWith("encoder_extension") Then
                        txtEncExt.Text = Mid(fstr, 21)
                    End If
                End If
            End While
            FileClose(fnum)
        End If
    End Sub

    Private Sub btnSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click
        Dim FD As SaveFileDialog = New SaveFileDialog()
        FD.Filter = "Musepaxx Config (*.cfg)|*.cfg"
        FD.RestoreDirectory = True

        If FD.ShowDialog() = DialogResult.OK Then
            ' The six lines must keep exactly these keys and the " = " spacing, because both
            ' readers cut values at fixed offsets.
            Dim SC As StreamWriter = New StreamWriter(FD.FileName, False, System.Text.Encoding.ASCII)

            SC.WriteLine("decoder_location = " & txtDecLoc.Text)
            SC.WriteLine("decoder_settings = " & txtDecSet.Text)
            SC.WriteLine("decoder_extension = " & txtDecExt.Text)
            SC.WriteLine("encoder_location = " & txtEncLoc.Text)
            SC.WriteLine("encoder_settings = " & txtEncSet.Text)
            SC.WriteLine("encoder_extension = " & txtEncExt.Text)

            SC.Close()
        End If

    End Sub

    ''' <summary>
    ''' File.Exists resolves the bare names against the current directory, and txtMusepaxx gets the
    ''' absolute form. The parsing below duplicates btnLoadSettings_Click, so a change to the file
    ''' layout must be made in both.
    ''' </summary>
    Private Sub MusepaxxGUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fstr As String
        If File.Exists("Musepaxx.exe") = True Then
            txtMusepaxx.Text = CurDir() & "\Musepaxx.exe"
        End If
        If File.Exists("Musepaxx.cfg") = True Then
            Dim fnum As Integer = FreeFile()
            FileOpen(fnum, "Musepaxx.cfg", OpenMode.Input, OpenAccess.Read)
            While Not EOF(fnum)
                fstr = LineInput(fnum)
                If fstr.StartsWith("d") Then
                    If fstr.StartsWith("decoder_location") Then
                        txtDecLoc.Text = Mid(fstr, 20)
                    ElseIf fstr.StartsWith("decoder_settings") Then
                        txtDecSet.Text = Mid(fstr, 20)
                    ElseIf fstr.StartsWith("decoder_extension") Then
                        txtDecExt.Text = Mid(fstr, 21)
                    End If
                ElseIf fstr.StartsWith("e") Then
                    If fstr.StartsWith("encoder_location") Then
                        txtEncLoc.Text = Mid(fstr, 20)
                    ElseIf fstr.StartsWith("encoder_settings") Then
                        txtEncSet.Text = Mid(fstr, 20)
                    ElseIf fstr.StartsWith("encoder_extension") Then
                        txtEncExt.Text = Mid(fstr, 21)
                    End If
                End If
            End While
            FileClose(fnum)
        End If
    End Sub

    ''' <summary>
    ''' The handler flips txtDir.Enabled instead of reading Checked, so it stays in step only if
    ''' txtDir starts disabled while the box is unchecked. Cancelling the folder dialog keeps the
    ''' previous txtDir text. btnTrans_Click decides by chDir.Checked.
    ''' </summary>
    Private Sub chDir_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chDir.CheckedChanged
        If txtDir.Enabled = False Then
            txtDir.Enabled = True
            Dim FB As FolderBrowserDialog = New FolderBrowserDialog()
            If FB.ShowDialog() = DialogResult.OK Then
                txtDir.Text = FB.SelectedPath
            End If
        Else
            txtDir.Enabled = False
        End If
    End Sub
End Class
