<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class adhs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(adhs))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DataSet = New System.Data.DataSet()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button303 = New System.Windows.Forms.Button()
        Me.Button301 = New System.Windows.Forms.Button()
        Me.Label503 = New System.Windows.Forms.Label()
        Me.Label502 = New System.Windows.Forms.Label()
        Me.ProgressBar501 = New System.Windows.Forms.ProgressBar()
        Me.Button302 = New System.Windows.Forms.Button()
        Me.RichTextBox501 = New System.Windows.Forms.RichTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TextBox203 = New System.Windows.Forms.TextBox()
        Me.TextBox202 = New System.Windows.Forms.TextBox()
        Me.TextBox201 = New System.Windows.Forms.TextBox()
        Me.GroupBox202 = New System.Windows.Forms.GroupBox()
        Me.CheckBox226 = New System.Windows.Forms.CheckBox()
        Me.CheckBox225 = New System.Windows.Forms.CheckBox()
        Me.CheckBox224 = New System.Windows.Forms.CheckBox()
        Me.CheckBox223 = New System.Windows.Forms.CheckBox()
        Me.CheckBox222 = New System.Windows.Forms.CheckBox()
        Me.CheckBox221 = New System.Windows.Forms.CheckBox()
        Me.Button201 = New System.Windows.Forms.Button()
        Me.GroupBox201 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label212 = New System.Windows.Forms.Label()
        Me.TextBox215 = New System.Windows.Forms.TextBox()
        Me.Label211 = New System.Windows.Forms.Label()
        Me.TextBox214 = New System.Windows.Forms.TextBox()
        Me.TextBox213 = New System.Windows.Forms.TextBox()
        Me.TextBox212 = New System.Windows.Forms.TextBox()
        Me.TextBox211 = New System.Windows.Forms.TextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Button101 = New System.Windows.Forms.Button()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Button102 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.DataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox202.SuspendLayout()
        Me.GroupBox201.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 309)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(524, 22)
        Me.StatusStrip1.TabIndex = 12
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(120, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(120, 17)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'DataSet
        '
        Me.DataSet.DataSetName = "NewDataSet"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button303)
        Me.TabPage3.Controls.Add(Me.Button301)
        Me.TabPage3.Controls.Add(Me.Label503)
        Me.TabPage3.Controls.Add(Me.Label502)
        Me.TabPage3.Controls.Add(Me.ProgressBar501)
        Me.TabPage3.Controls.Add(Me.Button302)
        Me.TabPage3.Controls.Add(Me.RichTextBox501)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(497, 269)
        Me.TabPage3.TabIndex = 4
        Me.TabPage3.Text = "Protokoll"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Button303
        '
        Me.Button303.Location = New System.Drawing.Point(265, 235)
        Me.Button303.Name = "Button303"
        Me.Button303.Size = New System.Drawing.Size(70, 25)
        Me.Button303.TabIndex = 18
        Me.Button303.Text = "Erweitert"
        Me.Button303.UseVisualStyleBackColor = True
        '
        'Button301
        '
        Me.Button301.Location = New System.Drawing.Point(340, 235)
        Me.Button301.Name = "Button301"
        Me.Button301.Size = New System.Drawing.Size(70, 25)
        Me.Button301.TabIndex = 17
        Me.Button301.Text = "Logfile"
        Me.Button301.UseVisualStyleBackColor = True
        '
        'Label503
        '
        Me.Label503.AutoSize = True
        Me.Label503.Location = New System.Drawing.Point(210, 240)
        Me.Label503.Name = "Label503"
        Me.Label503.Size = New System.Drawing.Size(15, 13)
        Me.Label503.TabIndex = 16
        Me.Label503.Text = "%"
        '
        'Label502
        '
        Me.Label502.AutoSize = True
        Me.Label502.Location = New System.Drawing.Point(10, 240)
        Me.Label502.Name = "Label502"
        Me.Label502.Size = New System.Drawing.Size(53, 13)
        Me.Label502.TabIndex = 15
        Me.Label502.Text = "Fortschritt"
        '
        'ProgressBar501
        '
        Me.ProgressBar501.Location = New System.Drawing.Point(75, 237)
        Me.ProgressBar501.Name = "ProgressBar501"
        Me.ProgressBar501.Size = New System.Drawing.Size(129, 19)
        Me.ProgressBar501.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar501.TabIndex = 14
        '
        'Button302
        '
        Me.Button302.Location = New System.Drawing.Point(415, 235)
        Me.Button302.Name = "Button302"
        Me.Button302.Size = New System.Drawing.Size(70, 25)
        Me.Button302.TabIndex = 2
        Me.Button302.Text = "Schließen"
        Me.Button302.UseVisualStyleBackColor = True
        '
        'RichTextBox501
        '
        Me.RichTextBox501.Location = New System.Drawing.Point(10, 25)
        Me.RichTextBox501.Name = "RichTextBox501"
        Me.RichTextBox501.Size = New System.Drawing.Size(475, 205)
        Me.RichTextBox501.TabIndex = 0
        Me.RichTextBox501.TabStop = False
        Me.RichTextBox501.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TextBox203)
        Me.TabPage2.Controls.Add(Me.TextBox202)
        Me.TabPage2.Controls.Add(Me.TextBox201)
        Me.TabPage2.Controls.Add(Me.GroupBox202)
        Me.TabPage2.Controls.Add(Me.Button201)
        Me.TabPage2.Controls.Add(Me.GroupBox201)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(497, 269)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Einstellungen"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TextBox203
        '
        Me.TextBox203.Location = New System.Drawing.Point(352, 87)
        Me.TextBox203.Name = "TextBox203"
        Me.TextBox203.Size = New System.Drawing.Size(103, 20)
        Me.TextBox203.TabIndex = 19
        '
        'TextBox202
        '
        Me.TextBox202.Location = New System.Drawing.Point(352, 62)
        Me.TextBox202.Name = "TextBox202"
        Me.TextBox202.Size = New System.Drawing.Size(103, 20)
        Me.TextBox202.TabIndex = 18
        '
        'TextBox201
        '
        Me.TextBox201.Location = New System.Drawing.Point(352, 37)
        Me.TextBox201.Name = "TextBox201"
        Me.TextBox201.Size = New System.Drawing.Size(103, 20)
        Me.TextBox201.TabIndex = 17
        '
        'GroupBox202
        '
        Me.GroupBox202.Controls.Add(Me.CheckBox226)
        Me.GroupBox202.Controls.Add(Me.CheckBox225)
        Me.GroupBox202.Controls.Add(Me.CheckBox224)
        Me.GroupBox202.Controls.Add(Me.CheckBox223)
        Me.GroupBox202.Controls.Add(Me.CheckBox222)
        Me.GroupBox202.Controls.Add(Me.CheckBox221)
        Me.GroupBox202.Location = New System.Drawing.Point(10, 121)
        Me.GroupBox202.Name = "GroupBox202"
        Me.GroupBox202.Size = New System.Drawing.Size(319, 98)
        Me.GroupBox202.TabIndex = 16
        Me.GroupBox202.TabStop = False
        Me.GroupBox202.Text = "Standardordner vom Prüflauf ausschließen"
        '
        'CheckBox226
        '
        Me.CheckBox226.AutoSize = True
        Me.CheckBox226.Checked = True
        Me.CheckBox226.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox226.Location = New System.Drawing.Point(112, 64)
        Me.CheckBox226.Name = "CheckBox226"
        Me.CheckBox226.Size = New System.Drawing.Size(59, 17)
        Me.CheckBox226.TabIndex = 5
        Me.CheckBox226.Text = "WWW"
        Me.CheckBox226.UseVisualStyleBackColor = True
        '
        'CheckBox225
        '
        Me.CheckBox225.AutoSize = True
        Me.CheckBox225.Checked = True
        Me.CheckBox225.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox225.Location = New System.Drawing.Point(112, 46)
        Me.CheckBox225.Name = "CheckBox225"
        Me.CheckBox225.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox225.TabIndex = 4
        Me.CheckBox225.Text = "SYSTEM"
        Me.CheckBox225.UseVisualStyleBackColor = True
        '
        'CheckBox224
        '
        Me.CheckBox224.AutoSize = True
        Me.CheckBox224.Checked = True
        Me.CheckBox224.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox224.Location = New System.Drawing.Point(112, 28)
        Me.CheckBox224.Name = "CheckBox224"
        Me.CheckBox224.Size = New System.Drawing.Size(86, 17)
        Me.CheckBox224.TabIndex = 3
        Me.CheckBox224.Text = "RESOURCE"
        Me.CheckBox224.UseVisualStyleBackColor = True
        '
        'CheckBox223
        '
        Me.CheckBox223.AutoSize = True
        Me.CheckBox223.Checked = True
        Me.CheckBox223.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox223.Location = New System.Drawing.Point(13, 64)
        Me.CheckBox223.Name = "CheckBox223"
        Me.CheckBox223.Size = New System.Drawing.Size(59, 17)
        Me.CheckBox223.TabIndex = 2
        Me.CheckBox223.Text = "NEWS"
        Me.CheckBox223.UseVisualStyleBackColor = True
        '
        'CheckBox222
        '
        Me.CheckBox222.AutoSize = True
        Me.CheckBox222.Checked = True
        Me.CheckBox222.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox222.Location = New System.Drawing.Point(13, 46)
        Me.CheckBox222.Name = "CheckBox222"
        Me.CheckBox222.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox222.TabIndex = 1
        Me.CheckBox222.Text = "MEDIA"
        Me.CheckBox222.UseVisualStyleBackColor = True
        '
        'CheckBox221
        '
        Me.CheckBox221.AutoSize = True
        Me.CheckBox221.Checked = True
        Me.CheckBox221.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox221.Location = New System.Drawing.Point(13, 28)
        Me.CheckBox221.Name = "CheckBox221"
        Me.CheckBox221.Size = New System.Drawing.Size(68, 17)
        Me.CheckBox221.TabIndex = 0
        Me.CheckBox221.Text = "FAXBOX"
        Me.CheckBox221.UseVisualStyleBackColor = True
        '
        'Button201
        '
        Me.Button201.Location = New System.Drawing.Point(415, 235)
        Me.Button201.Name = "Button201"
        Me.Button201.Size = New System.Drawing.Size(70, 25)
        Me.Button201.TabIndex = 15
        Me.Button201.Text = "Weiter"
        Me.Button201.UseVisualStyleBackColor = True
        '
        'GroupBox201
        '
        Me.GroupBox201.Controls.Add(Me.Label1)
        Me.GroupBox201.Controls.Add(Me.Label212)
        Me.GroupBox201.Controls.Add(Me.TextBox215)
        Me.GroupBox201.Controls.Add(Me.Label211)
        Me.GroupBox201.Controls.Add(Me.TextBox214)
        Me.GroupBox201.Controls.Add(Me.TextBox213)
        Me.GroupBox201.Controls.Add(Me.TextBox212)
        Me.GroupBox201.Controls.Add(Me.TextBox211)
        Me.GroupBox201.Location = New System.Drawing.Point(10, 15)
        Me.GroupBox201.Name = "GroupBox201"
        Me.GroupBox201.Size = New System.Drawing.Size(319, 100)
        Me.GroupBox201.TabIndex = 0
        Me.GroupBox201.TabStop = False
        Me.GroupBox201.Text = "Quelle"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Site-ID"
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.Location = New System.Drawing.Point(10, 50)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(74, 13)
        Me.Label212.TabIndex = 7
        Me.Label212.Text = "Freigabename"
        '
        'TextBox215
        '
        Me.TextBox215.Location = New System.Drawing.Point(250, 70)
        Me.TextBox215.Name = "TextBox215"
        Me.TextBox215.ReadOnly = True
        Me.TextBox215.Size = New System.Drawing.Size(60, 20)
        Me.TextBox215.TabIndex = 0
        Me.TextBox215.TabStop = False
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.Location = New System.Drawing.Point(10, 25)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(64, 13)
        Me.Label211.TabIndex = 4
        Me.Label211.Text = "Servername"
        '
        'TextBox214
        '
        Me.TextBox214.Location = New System.Drawing.Point(175, 70)
        Me.TextBox214.Name = "TextBox214"
        Me.TextBox214.ReadOnly = True
        Me.TextBox214.Size = New System.Drawing.Size(70, 20)
        Me.TextBox214.TabIndex = 0
        Me.TextBox214.TabStop = False
        '
        'TextBox213
        '
        Me.TextBox213.Location = New System.Drawing.Point(85, 70)
        Me.TextBox213.Name = "TextBox213"
        Me.TextBox213.ReadOnly = True
        Me.TextBox213.Size = New System.Drawing.Size(85, 20)
        Me.TextBox213.TabIndex = 0
        Me.TextBox213.TabStop = False
        '
        'TextBox212
        '
        Me.TextBox212.Location = New System.Drawing.Point(85, 45)
        Me.TextBox212.Name = "TextBox212"
        Me.TextBox212.ReadOnly = True
        Me.TextBox212.Size = New System.Drawing.Size(225, 20)
        Me.TextBox212.TabIndex = 0
        Me.TextBox212.TabStop = False
        '
        'TextBox211
        '
        Me.TextBox211.Location = New System.Drawing.Point(85, 20)
        Me.TextBox211.Name = "TextBox211"
        Me.TextBox211.ReadOnly = True
        Me.TextBox211.Size = New System.Drawing.Size(225, 20)
        Me.TextBox211.TabIndex = 0
        Me.TextBox211.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label113)
        Me.TabPage1.Controls.Add(Me.Label112)
        Me.TabPage1.Controls.Add(Me.Label111)
        Me.TabPage1.Controls.Add(Me.Button101)
        Me.TabPage1.Controls.Add(Me.Label115)
        Me.TabPage1.Controls.Add(Me.Label114)
        Me.TabPage1.Controls.Add(Me.Button102)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(497, 269)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Willkommen"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(42, 70)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(33, 13)
        Me.Label113.TabIndex = 11
        Me.Label113.Text = "Label"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(42, 55)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(126, 13)
        Me.Label112.TabIndex = 10
        Me.Label112.Text = "Directory Health Scanner"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(42, 40)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(43, 13)
        Me.Label111.TabIndex = 9
        Me.Label111.Text = "Archive"
        '
        'Button101
        '
        Me.Button101.Location = New System.Drawing.Point(340, 235)
        Me.Button101.Name = "Button101"
        Me.Button101.Size = New System.Drawing.Size(70, 25)
        Me.Button101.TabIndex = 8
        Me.Button101.Text = "Anleitung"
        Me.Button101.UseVisualStyleBackColor = True
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(42, 120)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(33, 13)
        Me.Label115.TabIndex = 7
        Me.Label115.Text = "Label"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(42, 95)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(33, 13)
        Me.Label114.TabIndex = 6
        Me.Label114.Text = "Label"
        '
        'Button102
        '
        Me.Button102.Location = New System.Drawing.Point(415, 235)
        Me.Button102.Name = "Button102"
        Me.Button102.Size = New System.Drawing.Size(70, 25)
        Me.Button102.TabIndex = 2
        Me.Button102.Text = "Weiter"
        Me.Button102.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(10, 10)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(505, 295)
        Me.TabControl1.TabIndex = 1
        '
        'adhs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 331)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "adhs"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.DataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox202.ResumeLayout(False)
        Me.GroupBox202.PerformLayout()
        Me.GroupBox201.ResumeLayout(False)
        Me.GroupBox201.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DataSet As System.Data.DataSet
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Button301 As System.Windows.Forms.Button
    Friend WithEvents Label503 As System.Windows.Forms.Label
    Friend WithEvents Label502 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar501 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button302 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox501 As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox201 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents TextBox215 As System.Windows.Forms.TextBox
    Friend WithEvents Label211 As System.Windows.Forms.Label
    Friend WithEvents TextBox214 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox213 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox212 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox211 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Button101 As System.Windows.Forms.Button
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Button102 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Button201 As System.Windows.Forms.Button
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents GroupBox202 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox226 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox225 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox224 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox223 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox222 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox221 As System.Windows.Forms.CheckBox
    Friend WithEvents Button303 As System.Windows.Forms.Button
    Friend WithEvents TextBox203 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox202 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox201 As System.Windows.Forms.TextBox

End Class
