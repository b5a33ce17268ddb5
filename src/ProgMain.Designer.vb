<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProgMain))
        Me.BTNsichern = New System.Windows.Forms.Button()
        Me.BTNrestore = New System.Windows.Forms.Button()
        Me.BTNAlles = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BTNwaehlen = New System.Windows.Forms.Button()
        Me.TBverzeichnis = New System.Windows.Forms.TextBox()
        Me.BTNinstall = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CBNurUpdaten = New System.Windows.Forms.CheckBox()
        Me.LabelLastBackup = New System.Windows.Forms.Label()
        Me.BTNInfo = New System.Windows.Forms.Button()
        Me.LBLVersion = New System.Windows.Forms.Label()
        Me.Copyrightlabel = New System.Windows.Forms.Label()
        Me.CLBProgramme = New System.Windows.Forms.CheckedListBox()
        Me.BTNEditList = New System.Windows.Forms.Button()
        Me.BTNUpdaten = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTNsichern
        '
        Me.BTNsichern.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTNsichern.Location = New System.Drawing.Point(16, 461)
        Me.BTNsichern.Name = "BTNsichern"
        Me.BTNsichern.Size = New System.Drawing.Size(110, 25)
        Me.BTNsichern.TabIndex = 8
        Me.BTNsichern.Text = "&Sichern"
        Me.BTNsichern.UseVisualStyleBackColor = True
        '
        'BTNrestore
        '
        Me.BTNrestore.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTNrestore.Location = New System.Drawing.Point(182, 461)
        Me.BTNrestore.Name = "BTNrestore"
        Me.BTNrestore.Size = New System.Drawing.Size(110, 25)
        Me.BTNrestore.TabIndex = 9
        Me.BTNrestore.Text = "&Wiederherstellen"
        Me.BTNrestore.UseVisualStyleBackColor = True
        '
        'BTNAlles
        '
        Me.BTNAlles.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTNAlles.Location = New System.Drawing.Point(223, 346)
        Me.BTNAlles.Name = "BTNAlles"
        Me.BTNAlles.Size = New System.Drawing.Size(68, 23)
        Me.BTNAlles.TabIndex = 5
        Me.BTNAlles.Text = "&Alle"
        Me.BTNAlles.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox1.Controls.Add(Me.BTNwaehlen)
        Me.GroupBox1.Controls.Add(Me.TBverzeichnis)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 406)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(285, 49)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sicherungsordner"
        '
        'BTNwaehlen
        '
        Me.BTNwaehlen.Location = New System.Drawing.Point(211, 18)
        Me.BTNwaehlen.Name = "BTNwaehlen"
        Me.BTNwaehlen.Size = New System.Drawing.Size(68, 23)
        Me.BTNwaehlen.TabIndex = 1
        Me.BTNwaehlen.Text = "Wähle&n"
        Me.BTNwaehlen.UseVisualStyleBackColor = True
        '
        'TBverzeichnis
        '
        Me.TBverzeichnis.Location = New System.Drawing.Point(6, 20)
        Me.TBverzeichnis.Name = "TBverzeichnis"
        Me.TBverzeichnis.Size = New System.Drawing.Size(199, 20)
        Me.TBverzeichnis.TabIndex = 0
        '
        'BTNinstall
        '
        Me.BTNinstall.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTNinstall.Location = New System.Drawing.Point(17, 346)
        Me.BTNinstall.Name = "BTNinstall"
        Me.BTNinstall.Size = New System.Drawing.Size(200, 23)
        Me.BTNinstall.TabIndex = 4
        Me.BTNinstall.Text = "&Installierte Programme / Spiele Suchen"
        Me.BTNinstall.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.CBNurUpdaten)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 493)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(285, 41)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Optionen"
        '
        'CBNurUpdaten
        '
        Me.CBNurUpdaten.AutoSize = True
        Me.CBNurUpdaten.Location = New System.Drawing.Point(3, 15)
        Me.CBNurUpdaten.Name = "CBNurUpdaten"
        Me.CBNurUpdaten.Size = New System.Drawing.Size(115, 17)
        Me.CBNurUpdaten.TabIndex = 0
        Me.CBNurUpdaten.Text = "&Daten nur updaten"
        Me.CBNurUpdaten.UseVisualStyleBackColor = True
        '
        'LabelLastBackup
        '
        Me.LabelLastBackup.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelLastBackup.BackColor = System.Drawing.Color.Transparent
        Me.LabelLastBackup.ForeColor = System.Drawing.Color.Red
        Me.LabelLastBackup.Location = New System.Drawing.Point(198, 502)
        Me.LabelLastBackup.Name = "LabelLastBackup"
        Me.LabelLastBackup.Size = New System.Drawing.Size(95, 30)
        Me.LabelLastBackup.TabIndex = 11
        Me.LabelLastBackup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTNInfo
        '
        Me.BTNInfo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTNInfo.Location = New System.Drawing.Point(222, 375)
        Me.BTNInfo.Name = "BTNInfo"
        Me.BTNInfo.Size = New System.Drawing.Size(68, 23)
        Me.BTNInfo.TabIndex = 3
        Me.BTNInfo.Text = "Inf&o"
        Me.BTNInfo.UseVisualStyleBackColor = True
        '
        'LBLVersion
        '
        Me.LBLVersion.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LBLVersion.Location = New System.Drawing.Point(135, 461)
        Me.LBLVersion.Name = "LBLVersion"
        Me.LBLVersion.Size = New System.Drawing.Size(39, 25)
        Me.LBLVersion.TabIndex = 10
        Me.LBLVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Copyrightlabel
        '
        Me.Copyrightlabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Copyrightlabel.Location = New System.Drawing.Point(13, 537)
        Me.Copyrightlabel.Name = "Copyrightlabel"
        Me.Copyrightlabel.Size = New System.Drawing.Size(280, 20)
        Me.Copyrightlabel.TabIndex = 13
        Me.Copyrightlabel.Text = "LinkLabel"
        Me.Copyrightlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CLBProgramme
        '
        Me.CLBProgramme.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.CLBProgramme.CheckOnClick = True
        Me.CLBProgramme.FormattingEnabled = True
        Me.CLBProgramme.Location = New System.Drawing.Point(18, 6)
        Me.CLBProgramme.Name = "CLBProgramme"
        Me.CLBProgramme.Size = New System.Drawing.Size(273, 334)
        Me.CLBProgramme.TabIndex = 0
        '
        'BTNEditList
        '
        Me.BTNEditList.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTNEditList.Location = New System.Drawing.Point(17, 375)
        Me.BTNEditList.Name = "BTNEditList"
        Me.BTNEditList.Size = New System.Drawing.Size(98, 23)
        Me.BTNEditList.TabIndex = 1
        Me.BTNEditList.Text = "&Einstellungen"
        Me.BTNEditList.UseVisualStyleBackColor = True
        '
        'BTNUpdaten
        '
        Me.BTNUpdaten.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTNUpdaten.Location = New System.Drawing.Point(118, 375)
        Me.BTNUpdaten.Name = "BTNUpdaten"
        Me.BTNUpdaten.Size = New System.Drawing.Size(98, 23)
        Me.BTNUpdaten.TabIndex = 2
        Me.BTNUpdaten.Text = "Tool &Updaten"
        Me.BTNUpdaten.UseVisualStyleBackColor = True
        '
        'ProgMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(308, 566)
        Me.Controls.Add(Me.BTNUpdaten)
        Me.Controls.Add(Me.CLBProgramme)
        Me.Controls.Add(Me.LabelLastBackup)
        Me.Controls.Add(Me.BTNEditList)
        Me.Controls.Add(Me.BTNInfo)
        Me.Controls.Add(Me.BTNAlles)
        Me.Controls.Add(Me.Copyrightlabel)
        Me.Controls.Add(Me.LBLVersion)
        Me.Controls.Add(Me.BTNinstall)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BTNrestore)
        Me.Controls.Add(Me.BTNsichern)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(320, 600)
        Me.MinimumSize = New System.Drawing.Size(320, 600)
        Me.Name = "ProgMain"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BTNsichern As System.Windows.Forms.Button
    Friend WithEvents BTNrestore As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BTNwaehlen As System.Windows.Forms.Button
    Friend WithEvents TBverzeichnis As System.Windows.Forms.TextBox
    Friend WithEvents BTNAlles As System.Windows.Forms.Button
    Friend WithEvents BTNinstall As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CBNurUpdaten As System.Windows.Forms.CheckBox
    Friend WithEvents BTNInfo As System.Windows.Forms.Button
    Friend WithEvents LBLVersion As System.Windows.Forms.Label
    Friend WithEvents LabelLastBackup As System.Windows.Forms.Label
    Friend WithEvents Copyrightlabel As System.Windows.Forms.Label
    Friend WithEvents CLBProgramme As System.Windows.Forms.CheckedListBox
    Friend WithEvents BTNEditList As System.Windows.Forms.Button
    Friend WithEvents BTNUpdaten As System.Windows.Forms.Button
End Class
