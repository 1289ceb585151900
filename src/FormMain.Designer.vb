<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.ButtonPickFile1 = New System.Windows.Forms.Button()
        Me.ButtonPickFile2 = New System.Windows.Forms.Button()
        Me.LabelFileName1 = New System.Windows.Forms.Label()
        Me.LabelFileName2 = New System.Windows.Forms.Label()
        Me.ButtonStart = New System.Windows.Forms.Button()
        Me.LabelMatches = New System.Windows.Forms.Label()
        Me.TextBoxMatches = New System.Windows.Forms.TextBox()
        Me.LabelHealth1 = New System.Windows.Forms.Label()
        Me.LabelHealth2 = New System.Windows.Forms.Label()
        Me.LabelResult = New System.Windows.Forms.Label()
        Me.TimerMain = New System.Windows.Forms.Timer(Me.components)
        Me.CheckBoxDebug = New System.Windows.Forms.CheckBox()
        Me.TextBoxConsole1 = New System.Windows.Forms.TextBox()
        Me.TextBoxConsole2 = New System.Windows.Forms.TextBox()
        Me.PictureBoxFates = New System.Windows.Forms.PictureBox()
        Me.TextBoxSpeed = New System.Windows.Forms.TextBox()
        Me.LabelSpeed = New System.Windows.Forms.Label()
        Me.LabelScore1 = New System.Windows.Forms.Label()
        Me.LabelScore2 = New System.Windows.Forms.Label()
        Me.LabelTies = New System.Windows.Forms.Label()
        Me.LabelPercent1 = New System.Windows.Forms.Label()
        Me.LabelPercent2 = New System.Windows.Forms.Label()
        Me.CheckBoxLog = New System.Windows.Forms.CheckBox()
        Me.ButtonStop = New System.Windows.Forms.Button()
        CType(Me.PictureBoxFates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonPickFile1
        '
        Me.ButtonPickFile1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonPickFile1.Location = New System.Drawing.Point(118, 63)
        Me.ButtonPickFile1.Name = "ButtonPickFile1"
        Me.ButtonPickFile1.Size = New System.Drawing.Size(75, 23)
        Me.ButtonPickFile1.TabIndex = 0
        Me.ButtonPickFile1.Text = "Pick Player 1"
        Me.ButtonPickFile1.UseVisualStyleBackColor = True
        '
        'ButtonPickFile2
        '
        Me.ButtonPickFile2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonPickFile2.Location = New System.Drawing.Point(738, 63)
        Me.ButtonPickFile2.Name = "ButtonPickFile2"
        Me.ButtonPickFile2.Size = New System.Drawing.Size(75, 23)
        Me.ButtonPickFile2.TabIndex = 1
        Me.ButtonPickFile2.Text = "Pick Player 2"
        Me.ButtonPickFile2.UseVisualStyleBackColor = True
        '
        'LabelFileName1
        '
        Me.LabelFileName1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelFileName1.AutoSize = True
        Me.LabelFileName1.Location = New System.Drawing.Point(214, 68)
        Me.LabelFileName1.Name = "LabelFileName1"
        Me.LabelFileName1.Size = New System.Drawing.Size(0, 13)
        Me.LabelFileName1.TabIndex = 4
        '
        'LabelFileName2
        '
        Me.LabelFileName2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelFileName2.AutoSize = True
        Me.LabelFileName2.Location = New System.Drawing.Point(826, 68)
        Me.LabelFileName2.Name = "LabelFileName2"
        Me.LabelFileName2.Size = New System.Drawing.Size(0, 13)
        Me.LabelFileName2.TabIndex = 5
        '
        'ButtonStart
        '
        Me.ButtonStart.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonStart.Location = New System.Drawing.Point(337, 105)
        Me.ButtonStart.Name = "ButtonStart"
        Me.ButtonStart.Size = New System.Drawing.Size(89, 44)
        Me.ButtonStart.TabIndex = 4
        Me.ButtonStart.Text = "Start Match"
        Me.ButtonStart.UseVisualStyleBackColor = True
        '
        'LabelMatches
        '
        Me.LabelMatches.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelMatches.AutoSize = True
        Me.LabelMatches.Location = New System.Drawing.Point(388, 68)
        Me.LabelMatches.Name = "LabelMatches"
        Me.LabelMatches.Size = New System.Drawing.Size(87, 13)
        Me.LabelMatches.TabIndex = 7
        Me.LabelMatches.Text = "Number of duels:"
        '
        'TextBoxMatches
        '
        Me.TextBoxMatches.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxMatches.Location = New System.Drawing.Point(497, 66)
        Me.TextBoxMatches.Name = "TextBoxMatches"
        Me.TextBoxMatches.Size = New System.Drawing.Size(81, 20)
        Me.TextBoxMatches.TabIndex = 3
        Me.TextBoxMatches.Text = "20"
        '
        'LabelHealth1
        '
        Me.LabelHealth1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelHealth1.AutoSize = True
        Me.LabelHealth1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHealth1.Location = New System.Drawing.Point(113, 143)
        Me.LabelHealth1.Name = "LabelHealth1"
        Me.LabelHealth1.Size = New System.Drawing.Size(133, 29)
        Me.LabelHealth1.TabIndex = 9
        Me.LabelHealth1.Text = "Health: 100"
        '
        'LabelHealth2
        '
        Me.LabelHealth2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelHealth2.AutoSize = True
        Me.LabelHealth2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHealth2.Location = New System.Drawing.Point(733, 143)
        Me.LabelHealth2.Name = "LabelHealth2"
        Me.LabelHealth2.Size = New System.Drawing.Size(133, 29)
        Me.LabelHealth2.TabIndex = 10
        Me.LabelHealth2.Text = "Health: 100"
        '
        'LabelResult
        '
        Me.LabelResult.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelResult.AutoSize = True
        Me.LabelResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelResult.Location = New System.Drawing.Point(433, 340)
        Me.LabelResult.Name = "LabelResult"
        Me.LabelResult.Size = New System.Drawing.Size(72, 29)
        Me.LabelResult.TabIndex = 11
        Me.LabelResult.Text = "result"
        '
        'TimerMain
        '
        '
        'CheckBoxDebug
        '
        Me.CheckBoxDebug.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxDebug.AutoSize = True
        Me.CheckBoxDebug.Location = New System.Drawing.Point(448, 109)
        Me.CheckBoxDebug.Name = "CheckBoxDebug"
        Me.CheckBoxDebug.Size = New System.Drawing.Size(119, 17)
        Me.CheckBoxDebug.TabIndex = 5
        Me.CheckBoxDebug.Text = "Debugging Console"
        Me.CheckBoxDebug.UseVisualStyleBackColor = True
        '
        'TextBoxConsole1
        '
        Me.TextBoxConsole1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxConsole1.Location = New System.Drawing.Point(118, 186)
        Me.TextBoxConsole1.Multiline = True
        Me.TextBoxConsole1.Name = "TextBoxConsole1"
        Me.TextBoxConsole1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxConsole1.Size = New System.Drawing.Size(134, 183)
        Me.TextBoxConsole1.TabIndex = 15
        '
        'TextBoxConsole2
        '
        Me.TextBoxConsole2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxConsole2.Location = New System.Drawing.Point(738, 186)
        Me.TextBoxConsole2.Multiline = True
        Me.TextBoxConsole2.Name = "TextBoxConsole2"
        Me.TextBoxConsole2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxConsole2.Size = New System.Drawing.Size(134, 183)
        Me.TextBoxConsole2.TabIndex = 16
        '
        'PictureBoxFates
        '
        Me.PictureBoxFates.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBoxFates.Image = CType(resources.GetObject("PictureBoxFates.Image"), System.Drawing.Image)
        Me.PictureBoxFates.Location = New System.Drawing.Point(386, 186)
        Me.PictureBoxFates.Name = "PictureBoxFates"
        Me.PictureBoxFates.Size = New System.Drawing.Size(235, 139)
        Me.PictureBoxFates.TabIndex = 17
        Me.PictureBoxFates.TabStop = False
        '
        'TextBoxSpeed
        '
        Me.TextBoxSpeed.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBoxSpeed.Location = New System.Drawing.Point(497, 34)
        Me.TextBoxSpeed.Name = "TextBoxSpeed"
        Me.TextBoxSpeed.Size = New System.Drawing.Size(81, 20)
        Me.TextBoxSpeed.TabIndex = 2
        Me.TextBoxSpeed.Text = "1"
        '
        'LabelSpeed
        '
        Me.LabelSpeed.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelSpeed.AutoSize = True
        Me.LabelSpeed.Location = New System.Drawing.Point(434, 37)
        Me.LabelSpeed.Name = "LabelSpeed"
        Me.LabelSpeed.Size = New System.Drawing.Size(41, 13)
        Me.LabelSpeed.TabIndex = 18
        Me.LabelSpeed.Text = "Speed:"
        '
        'LabelScore1
        '
        Me.LabelScore1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelScore1.AutoSize = True
        Me.LabelScore1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelScore1.Location = New System.Drawing.Point(113, 425)
        Me.LabelScore1.Name = "LabelScore1"
        Me.LabelScore1.Size = New System.Drawing.Size(73, 29)
        Me.LabelScore1.TabIndex = 20
        Me.LabelScore1.Text = "score"
        '
        'LabelScore2
        '
        Me.LabelScore2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelScore2.AutoSize = True
        Me.LabelScore2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelScore2.Location = New System.Drawing.Point(733, 425)
        Me.LabelScore2.Name = "LabelScore2"
        Me.LabelScore2.Size = New System.Drawing.Size(73, 29)
        Me.LabelScore2.TabIndex = 21
        Me.LabelScore2.Text = "score"
        '
        'LabelTies
        '
        Me.LabelTies.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelTies.AutoSize = True
        Me.LabelTies.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTies.Location = New System.Drawing.Point(438, 493)
        Me.LabelTies.Name = "LabelTies"
        Me.LabelTies.Size = New System.Drawing.Size(51, 29)
        Me.LabelTies.TabIndex = 22
        Me.LabelTies.Text = "ties"
        '
        'LabelPercent1
        '
        Me.LabelPercent1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelPercent1.AutoSize = True
        Me.LabelPercent1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPercent1.Location = New System.Drawing.Point(113, 467)
        Me.LabelPercent1.Name = "LabelPercent1"
        Me.LabelPercent1.Size = New System.Drawing.Size(94, 29)
        Me.LabelPercent1.TabIndex = 23
        Me.LabelPercent1.Text = "percent"
        '
        'LabelPercent2
        '
        Me.LabelPercent2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelPercent2.AutoSize = True
        Me.LabelPercent2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPercent2.Location = New System.Drawing.Point(733, 467)
        Me.LabelPercent2.Name = "LabelPercent2"
        Me.LabelPercent2.Size = New System.Drawing.Size(94, 29)
        Me.LabelPercent2.TabIndex = 24
        Me.LabelPercent2.Text = "percent"
        '
        'CheckBoxLog
        '
        Me.CheckBoxLog.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxLog.AutoSize = True
        Me.CheckBoxLog.Checked = True
        Me.CheckBoxLog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxLog.Location = New System.Drawing.Point(448, 132)
        Me.CheckBoxLog.Name = "CheckBoxLog"
        Me.CheckBoxLog.Size = New System.Drawing.Size(80, 17)
        Me.CheckBoxLog.TabIndex = 6
        Me.CheckBoxLog.Text = "Enable Log"
        Me.CheckBoxLog.UseVisualStyleBackColor = True
        '
        'ButtonStop
        '
        Me.ButtonStop.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonStop.Location = New System.Drawing.Point(584, 105)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(89, 44)
        Me.ButtonStop.TabIndex = 7
        Me.ButtonStop.Text = "Stop Match"
        Me.ButtonStop.UseVisualStyleBackColor = True
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1035, 552)
        Me.Controls.Add(Me.ButtonStop)
        Me.Controls.Add(Me.CheckBoxLog)
        Me.Controls.Add(Me.LabelPercent2)
        Me.Controls.Add(Me.LabelPercent1)
        Me.Controls.Add(Me.LabelTies)
        Me.Controls.Add(Me.LabelScore2)
        Me.Controls.Add(Me.LabelScore1)
        Me.Controls.Add(Me.TextBoxSpeed)
        Me.Controls.Add(Me.LabelSpeed)
        Me.Controls.Add(Me.PictureBoxFates)
        Me.Controls.Add(Me.TextBoxConsole2)
        Me.Controls.Add(Me.TextBoxConsole1)
        Me.Controls.Add(Me.CheckBoxDebug)
        Me.Controls.Add(Me.LabelResult)
        Me.Controls.Add(Me.LabelHealth2)
        Me.Controls.Add(Me.LabelHealth1)
        Me.Controls.Add(Me.TextBoxMatches)
        Me.Controls.Add(Me.LabelMatches)
        Me.Controls.Add(Me.ButtonStart)
        Me.Controls.Add(Me.LabelFileName2)
        Me.Controls.Add(Me.LabelFileName1)
        Me.Controls.Add(Me.ButtonPickFile2)
        Me.Controls.Add(Me.ButtonPickFile1)
        Me.Name = "FormMain"
        Me.Text = "Duel of the Fates Tournament 1.4"
        CType(Me.PictureBoxFates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonPickFile1 As System.Windows.Forms.Button
    Friend WithEvents ButtonPickFile2 As System.Windows.Forms.Button
    Friend WithEvents LabelFileName1 As System.Windows.Forms.Label
    Friend WithEvents LabelFileName2 As System.Windows.Forms.Label
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents LabelMatches As System.Windows.Forms.Label
    Friend WithEvents TextBoxMatches As System.Windows.Forms.TextBox
    Friend WithEvents LabelHealth1 As System.Windows.Forms.Label
    Friend WithEvents LabelHealth2 As System.Windows.Forms.Label
    Friend WithEvents LabelResult As System.Windows.Forms.Label
    Friend WithEvents TimerMain As System.Windows.Forms.Timer
    Friend WithEvents CheckBoxDebug As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxConsole1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxConsole2 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBoxFates As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxSpeed As System.Windows.Forms.TextBox
    Friend WithEvents LabelSpeed As System.Windows.Forms.Label
    Friend WithEvents LabelScore1 As System.Windows.Forms.Label
    Friend WithEvents LabelScore2 As System.Windows.Forms.Label
    Friend WithEvents LabelTies As System.Windows.Forms.Label
    Friend WithEvents LabelPercent1 As System.Windows.Forms.Label
    Friend WithEvents LabelPercent2 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxLog As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonStop As System.Windows.Forms.Button

End Class
