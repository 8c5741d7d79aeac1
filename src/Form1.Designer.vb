<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnStart = New System.Windows.Forms.Button()
        Me.ComboBox_TriggerKey = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TB_Directory = New System.Windows.Forms.TextBox()
        Me.btnGetDirectory = New System.Windows.Forms.Button()
        Me.TB_Prefix = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDown_StartIndex = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox_PlaySound = New System.Windows.Forms.CheckBox()
        CType(Me.NumericUpDown_StartIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStart.Location = New System.Drawing.Point(14, 161)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(355, 42)
        Me.btnStart.TabIndex = 5
        Me.btnStart.Text = "Start - Screenshot Area is defined by Window"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'ComboBox_TriggerKey
        '
        Me.ComboBox_TriggerKey.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_TriggerKey.FormattingEnabled = True
        Me.ComboBox_TriggerKey.Location = New System.Drawing.Point(133, 96)
        Me.ComboBox_TriggerKey.Name = "ComboBox_TriggerKey"
        Me.ComboBox_TriggerKey.Size = New System.Drawing.Size(128, 24)
        Me.ComboBox_TriggerKey.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Trigger Key"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Directory"
        '
        'TB_Directory
        '
        Me.TB_Directory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Directory.BackColor = System.Drawing.Color.White
        Me.TB_Directory.Location = New System.Drawing.Point(133, 12)
        Me.TB_Directory.Name = "TB_Directory"
        Me.TB_Directory.ReadOnly = True
        Me.TB_Directory.Size = New System.Drawing.Size(200, 22)
        Me.TB_Directory.TabIndex = 4
        Me.TB_Directory.TabStop = False
        '
        'btnGetDirectory
        '
        Me.btnGetDirectory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGetDirectory.Location = New System.Drawing.Point(339, 12)
        Me.btnGetDirectory.Name = "btnGetDirectory"
        Me.btnGetDirectory.Size = New System.Drawing.Size(30, 22)
        Me.btnGetDirectory.TabIndex = 0
        Me.btnGetDirectory.Text = "..."
        Me.btnGetDirectory.UseVisualStyleBackColor = True
        '
        'TB_Prefix
        '
        Me.TB_Prefix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Prefix.Location = New System.Drawing.Point(133, 40)
        Me.TB_Prefix.Name = "TB_Prefix"
        Me.TB_Prefix.Size = New System.Drawing.Size(237, 22)
        Me.TB_Prefix.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Prefix"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Index starts with"
        '
        'NumericUpDown_StartIndex
        '
        Me.NumericUpDown_StartIndex.Location = New System.Drawing.Point(133, 68)
        Me.NumericUpDown_StartIndex.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDown_StartIndex.Name = "NumericUpDown_StartIndex"
        Me.NumericUpDown_StartIndex.Size = New System.Drawing.Size(128, 22)
        Me.NumericUpDown_StartIndex.TabIndex = 2
        Me.NumericUpDown_StartIndex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown_StartIndex.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'CheckBox_PlaySound
        '
        Me.CheckBox_PlaySound.AutoSize = True
        Me.CheckBox_PlaySound.Location = New System.Drawing.Point(15, 131)
        Me.CheckBox_PlaySound.Name = "CheckBox_PlaySound"
        Me.CheckBox_PlaySound.Size = New System.Drawing.Size(102, 21)
        Me.CheckBox_PlaySound.TabIndex = 4
        Me.CheckBox_PlaySound.Text = "Play Sound"
        Me.CheckBox_PlaySound.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(382, 216)
        Me.Controls.Add(Me.CheckBox_PlaySound)
        Me.Controls.Add(Me.NumericUpDown_StartIndex)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TB_Prefix)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnGetDirectory)
        Me.Controls.Add(Me.TB_Directory)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox_TriggerKey)
        Me.Controls.Add(Me.btnStart)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 263)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "renlania/SCREENSHOT"
        CType(Me.NumericUpDown_StartIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As Timer
    Friend WithEvents btnStart As Button
    Friend WithEvents ComboBox_TriggerKey As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TB_Directory As TextBox
    Friend WithEvents btnGetDirectory As Button
    Friend WithEvents TB_Prefix As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents NumericUpDown_StartIndex As NumericUpDown
    Friend WithEvents CheckBox_PlaySound As CheckBox
End Class
