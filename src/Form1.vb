' Saves PNG screenshots of the screen area covered by this form whenever a chosen key is down.
' Start freezes the form's position and size, the first file number and the key code, locks the
' settings controls and starts a timer. Each tick polls the key, copies that screen rectangle into
' a bitmap and writes it to the chosen folder under a rising number. Settings come from
' My.Settings on load and are saved on closing.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Media

Public Class Form1
    ''' <summary>
    ''' Virtual-key code that SetTriggerKey derives from the combo box index, polled on every tick.
    ''' </summary>
    Private iTriggerKey As Integer

    ''' <summary>
    ''' Copied from the form at Start, so moving or resizing the window afterwards does not change
    ''' the captured area.
    ''' </summary>
    Private MeLocation As Point
    Private MeSize As Size
    Private MapBitmap As Bitmap
    Private iBitmapNumber As Integer
    Private sdorneVel As String

    Private bStarted As Boolean
    ''' <summary>
    ''' Stays True from one capture until the key is released or a second has passed, so a held key
    ''' saves one file per second rather than one per tick.
    ''' </summary>
    Private bProcessingScreenshot As Boolean
    Private LastKeyTime As Date

    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vkey As Integer) As Integer

    Public Sub New()
        InitializeComponent()
        AddHandler btnStart.Click, AddressOf btnStart_Click
    End Sub

    Private Sub LockGUI(bLock As Boolean)
        btnGetDirectory.Enabled = Not bLock
        ComboBox_TriggerKey.Enabled = Not bLock
        CheckBox_PlaySound.Enabled = Not bLock
        TB_Prefix.Enabled = Not bLock
        NumericUpDown_StartIndex.Enabled = Not bLock
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Any nonzero result counts as pressed, including the low bit that reports a press since
        ' the previous call.
        If GetAsyncKeyState(iTriggerKey) Then
            ' Example: holding the key for 2.5 seconds gives captures near 0, 1 and 2 seconds.
            If (Date.Now - LastKeyTime).TotalMilliseconds > 1000 Then bProcessingScreenshot = False

            If (bProcessingScreenshot) Then
                ' Es wird bereits ein Screenshot verarbeitet
                Exit Sub
            End If

            bProcessingScreenshot = True
            LastKeyTime = Date.Now

            If ScreenCapture() Then
                ' With prefix "shot_" and number 5 the file is "shot_5.png", which is also shown
                ' as the window title.
                Dim sFilename As String = iBitmapNumber.ToString & ".png"
                If TB_Prefix.Text <> "" Then sFilename = TB_Prefix.Text & sFilename
                Dim sFullFilename As String = Path.Combine(TB_Directory.Text, sFilename)
                Text = sFilename

                If (File.Exists(sFullFilename)) Then
                    ' A failed delete is ignored, leaving Save to overwrite the file or throw.
                    Try : File.Delete(sFullFilename) : Catch ex As Exception : End Try
                End If

                MapBitmap.Save(sFullFilename, ImageFormat.Png)

                If CheckBox_PlaySound.Checked Then SystemSounds.Asterisk.Play()

                ' The counter advances only after a save and is not stored by SaveSettings.
                iBitmapNumber += 1
            End If
        Else
            bProcessingScreenshot = False
        End If
    End Sub

    Private Function ScreenCapture() As Boolean
        ' Only the latest capture is kept alive; the previous bitmap is disposed first.
        If MapBitmap IsNot Nothing Then MapBitmap.Dispose()
        MapBitmap = New Bitmap(MeSize.Width, MeSize.Height)

        Using grfx As Graphics = Graphics.FromImage(MapBitmap)
            grfx.CopyFromScreen(MeLocation, New Point(0, 0), MeSize)
        End Using

        ' Always returns True, so a capture failure surfaces as an exception instead.
        Return (True)
    End Function

    Private Sub SaveSettings()
        My.Settings.bSound = CheckBox_PlaySound.Checked
        ' Stores the index, not the key code; SetTriggerKey maps it back.
        My.Settings.iTriggerKey = ComboBox_TriggerKey.SelectedIndex
        My.Settings.sDirectory = TB_Directory.Text
        My.Settings.sPrefix = TB_Prefix.Text
        My.Settings.Save()
    End Sub

    Private Sub SetTriggerKey()
        ' https://docs.microsoft.com/en-us/dotnet/visual-basic/language-reference/statements/select-case-statement
        Select Case ComboBox_TriggerKey.SelectedIndex
            Case 0 : iTriggerKey = Keys.F1
            Case 1 : iTriggerKey = Keys.F2
            Case 2 : iTriggerKey = Keys.F3
            Case 3 : iTriggerKey = Keys.F4
            Case 4 : iTriggerKey = Keys.F5
            Case 5 : iTriggerKey = Keys.F6
            Case 6 : iTriggerKey = Keys.F7
            Case 7 : iTriggerKey = Keys.F8
            Case 8 : iTriggerKey = Keys.F9
            Case 9 : iTriggerKey = Keys.F10
            Case 10 : iTriggerKey = Keys.F11
            Case 11 : iTriggerKey = Keys.F12
            Case 12 : iTriggerKey = Keys.PrintScreen
            Case Else : iTriggerKey = Keys.Escape
        End Select
    End Sub

    Private Sub btnStart_Click(sender As Object, e As EventArgs)
        ' The same button starts and stops capturing.
        bStarted = Not bStarted

        If bStarted Then
            MeLocation = Location
            MeSize = Size
            ' The Decimal value is converted implicitly to Integer.
            iBitmapNumber = NumericUpDown_StartIndex.Value
            SetTriggerKey()
            LockGUI(True)
            Timer1.Start()
        Else
            Timer1.Stop()
            LockGUI(False)
        End If
    End Sub

    Private Sub btnGetDirectory_Click(sender As Object, e As EventArgs) Handles btnGetDirectory.Click
        Using folderBrowserDlg As New FolderBrowserDialog

            folderBrowserDlg.RootFolder = Environment.SpecialFolder.MyComputer

            If folderBrowserDlg.ShowDialog() = DialogResult.OK Then
                If Directory.Exists(folderBrowserDlg.SelectedPath) Then TB_Directory.Text = folderBrowserDlg.SelectedPath
            End If
        End Using
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveSettings()
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        With ComboBox_TriggerKey
            .Items.Clear()
            .Items.Add("F1")
            .Items.Add("F2")
            .Items.Add("F3")
            .Items.Add("F4")
            .Items.Add("F5")
            .Items.Add("F6")
            .Items.Add("F7")
            .Items.Add("F8")
            .Items.Add("F9")
            .Items.Add("F10")
            .Items.Add("F11")
            .Items.Add("F12")
            .Items.Add("Print Screen")
            .Items.Add("Escape")
        End With

        CheckBox_PlaySound.Checked = My.Settings.bSound
        ' Must run after the items are added, since the stored index selects among them.
        ComboBox_TriggerKey.SelectedIndex = My.Settings.iTriggerKey
        TB_Directory.Text = My.Settings.sDirectory
        TB_Prefix.Text = My.Settings.sPrefix
    End Sub
End Class
