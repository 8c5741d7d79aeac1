Imports System.IO

' One form at a time on the Xvfb display: the tests run one after another.
Public Class Form1Tests
    ''' <summary>
    ''' Runs the message loop in 10 ms steps until the time runs out or done returns true, so the
    ''' form's timer and handlers can run while the test waits; Pump(3000, check) returns as soon as
    ''' check holds, or after 3 s.
    ''' </summary>
    Private Shared Sub Pump(milliseconds As Integer, Optional done As Func(Of Boolean) = Nothing)
        Dim deadline As Date = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < deadline AndAlso (done Is Nothing OrElse Not done())
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' The 100 ms pump lets the form finish showing and load its saved values before any test reads
    ''' its controls.
    ''' </summary>
    Private Shared Function NewForm() As dorneVel.Form1
        Dim form As New dorneVel.Form1
        form.Show()
        Pump(100)
        Return form
    End Function

    <Fact>
    Public Sub Start_ShowsTriggerKeysAndSavedSettings()
        Dim form = NewForm()
        ' The trigger-key list holds 14 entries, with F1 at index 0 and Escape at index 13.
        Assert.Equal(14, form.ComboBox_TriggerKey.Items.Count)
        Assert.Equal("F1", form.ComboBox_TriggerKey.Items(0))
        Assert.Equal("Escape", form.ComboBox_TriggerKey.Items(13))
        Assert.Equal(dorneVel.My.Settings.iTriggerKey, form.ComboBox_TriggerKey.SelectedIndex)
        Assert.Equal(dorneVel.My.Settings.sDirectory, form.TB_Directory.Text)
        Assert.Equal(dorneVel.My.Settings.sPrefix, form.TB_Prefix.Text)
        Assert.Equal(dorneVel.My.Settings.bSound, form.CheckBox_PlaySound.Checked)
        Assert.Equal("renlania/SCREENSHOT", form.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub Close_SavesSettingsThatTheNextStartRestores()
        Dim form = NewForm()
        ' The tick count makes the prefix new on each run, so a value left over from an earlier
        ' run cannot pass the check.
        Dim prefix As String = "kept_" & Date.Now.Ticks
        ' Picks an index that differs from the current one: 5 if the current index is 3, and 3
        ' otherwise.
        Dim key As Integer = If(form.ComboBox_TriggerKey.SelectedIndex = 3, 5, 3)
        Dim sound As Boolean = Not form.CheckBox_PlaySound.Checked
        form.TB_Prefix.Text = prefix
        form.ComboBox_TriggerKey.SelectedIndex = key
        form.CheckBox_PlaySound.Checked = sound
        form.Close()
        ' Reload drops the settings held in memory, so the next form sees only what Close stored.
        dorneVel.My.Settings.Reload()

        form = NewForm()
        Assert.Equal(prefix, form.TB_Prefix.Text)
        Assert.Equal(key, form.ComboBox_TriggerKey.SelectedIndex)
        Assert.Equal(sound, form.CheckBox_PlaySound.Checked)
        form.Close()
    End Sub

    <Fact>
    Public Sub GetDirectory_TakesTheFolderChosenInTheDialog()
        Dim form = NewForm()
        form.TB_Directory.Text = ""
        ' The dialog is modal: a timer picks the home folder in it and clicks OK.
        Dim chooser As New Timer With {.Interval = 200}
        ' The Tick handler runs on the UI thread inside the modal dialog's message loop. It takes
        ' the first open form that is not the test form, stops the timer so it acts once, selects
        ' Personal under the tree's first root and clicks OK.
        AddHandler chooser.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms
                    If dialog Is form Then Continue For
                    chooser.Stop()
                    Dim tree As TreeView = dialog.Controls.OfType(Of TreeView).First()
                    tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Personal")
                    dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                    Exit For
                Next
            End Sub
        chooser.Start()
        ' PerformClick returns only after the dialog closes, so the text box already holds the
        ' chosen folder.
        form.btnGetDirectory.PerformClick()
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), form.TB_Directory.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub StartButton_LocksSettingsAndRunsTimerUntilClickedAgain()
        Dim form = NewForm()
        ' These are the controls that must stay locked while capture runs.
        Dim settings As Control() = {form.btnGetDirectory, form.ComboBox_TriggerKey, form.CheckBox_PlaySound, form.TB_Prefix, form.NumericUpDown_StartIndex}
        form.btnStart.PerformClick()
        Assert.All(settings, Sub(c) Assert.False(c.Enabled))
        Assert.True(form.Timer1.Enabled)
        ' A second click toggles back: the controls unlock and the timer stops.
        form.btnStart.PerformClick()
        Assert.All(settings, Sub(c) Assert.True(c.Enabled))
        Assert.False(form.Timer1.Enabled)
        form.Close()
    End Sub

    ''' <summary>
    ''' Holds the key down until the title shows the expected file name, or for 3 s at most, then
    ''' releases it. The saved PNG must match the form's size.
    ''' </summary>
    Private Shared Sub PressKey(form As dorneVel.Form1, key As String, expectedFile As String)
        Process.Start("xdotool", "keydown " & key).WaitForExit()
        Pump(3000, Function() form.Text = expectedFile)
        Process.Start("xdotool", "keyup " & key).WaitForExit()
        ' Let the timer see the key released, which rearms capture.
        Pump(250)
        Assert.Equal(expectedFile, form.Text)
        ' Using disposes the bitmap, which frees the file before the directory is deleted.
        Using png As New Bitmap(Path.Combine(form.TB_Directory.Text, expectedFile))
            Assert.Equal(form.Size, png.Size)
        End Using
    End Sub

    <Fact>
    Public Sub TriggerKey_SavesTheWindowAreaAsNumberedPng()
        Dim directory As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        IO.Directory.CreateDirectory(directory)
        ' This text file is not a valid PNG, so the Bitmap check for shot_8 passes only if capture
        ' replaced it.
        File.WriteAllText(Path.Combine(directory, "shot_8.png"), "old")
        Dim form = NewForm()
        form.TB_Directory.Text = directory
        form.TB_Prefix.Text = "shot_"
        form.NumericUpDown_StartIndex.Value = 7
        ' Index 1 is the key the presses below send, F2.
        form.ComboBox_TriggerKey.SelectedIndex = 1
        form.CheckBox_PlaySound.Checked = False
        form.btnStart.PerformClick()

        PressKey(form, "F2", "shot_7.png")
        ' The second press counts up and replaces the file already there.
        PressKey(form, "F2", "shot_8.png")

        ' Stopped and started anew with no prefix: the start index again, and the file is just the number.
        form.btnStart.PerformClick()
        form.TB_Prefix.Text = ""
        form.btnStart.PerformClick()
        ' After a restart the counter starts again at 7, and the empty prefix leaves just the
        ' number.
        PressKey(form, "F2", "7.png")
        form.btnStart.PerformClick()
        form.Close()
        ' The recursive delete also removes the PNGs that capture wrote.
        IO.Directory.Delete(directory, True)
    End Sub
End Class
