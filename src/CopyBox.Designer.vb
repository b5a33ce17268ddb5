<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CopyBox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CopyBox))
        Me.PBAnzahl = New System.Windows.Forms.ProgressBar
        Me.BTNAbbrechen = New System.Windows.Forms.Button
        Me.LBLAppname = New System.Windows.Forms.Label
        Me.LBFehler = New System.Windows.Forms.ListBox
        Me.BTNClose = New System.Windows.Forms.Button
        Me.LBLDateienkopiert = New System.Windows.Forms.Label
        Me.PBMB = New System.Windows.Forms.ProgressBar
        Me.LBLDateiname = New System.Windows.Forms.Label
        Me.LBLMBkopiert = New System.Windows.Forms.Label
        Me.CBfehlerLog = New System.Windows.Forms.CheckBox
        Me.BTNLogDatei = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PBAnzahl
        '
        Me.PBAnzahl.Location = New System.Drawing.Point(17, 56)
        Me.PBAnzahl.Name = "PBAnzahl"
        Me.PBAnzahl.Size = New System.Drawing.Size(570, 13)
        Me.PBAnzahl.Step = 5
        Me.PBAnzahl.TabIndex = 0
        '
        'BTNAbbrechen
        '
        Me.BTNAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTNAbbrechen.Location = New System.Drawing.Point(480, 155)
        Me.BTNAbbrechen.Name = "BTNAbbrechen"
        Me.BTNAbbrechen.Size = New System.Drawing.Size(105, 23)
        Me.BTNAbbrechen.TabIndex = 1
        Me.BTNAbbrechen.Text = "&Abbrechen"
        Me.BTNAbbrechen.UseVisualStyleBackColor = True
        '
        'LBLAppname
        '
        Me.LBLAppname.Location = New System.Drawing.Point(14, 9)
        Me.LBLAppname.Name = "LBLAppname"
        Me.LBLAppname.Size = New System.Drawing.Size(285, 18)
        Me.LBLAppname.TabIndex = 2
        Me.LBLAppname.Text = "Programm / Spiele (0 von 0)"
        Me.LBLAppname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBFehler
        '
        Me.LBFehler.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBFehler.FormattingEnabled = True
        Me.LBFehler.HorizontalScrollbar = True
        Me.LBFehler.Location = New System.Drawing.Point(17, 94)
        Me.LBFehler.Name = "LBFehler"
        Me.LBFehler.Size = New System.Drawing.Size(570, 43)
        Me.LBFehler.TabIndex = 3
        '
        'BTNClose
        '
        Me.BTNClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTNClose.Location = New System.Drawing.Point(480, 155)
        Me.BTNClose.Name = "BTNClose"
        Me.BTNClose.Size = New System.Drawing.Size(105, 23)
        Me.BTNClose.TabIndex = 4
        Me.BTNClose.Text = "&schließen"
        Me.BTNClose.UseVisualStyleBackColor = True
        '
        'LBLDateienkopiert
        '
        Me.LBLDateienkopiert.Location = New System.Drawing.Point(302, 9)
        Me.LBLDateienkopiert.Name = "LBLDateienkopiert"
        Me.LBLDateienkopiert.Size = New System.Drawing.Size(285, 18)
        Me.LBLDateienkopiert.TabIndex = 5
        Me.LBLDateienkopiert.Text = "0 Dateien kopiert"
        Me.LBLDateienkopiert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PBMB
        '
        Me.PBMB.Location = New System.Drawing.Point(17, 75)
        Me.PBMB.Name = "PBMB"
        Me.PBMB.Size = New System.Drawing.Size(570, 13)
        Me.PBMB.Step = 5
        Me.PBMB.TabIndex = 6
        '
        'LBLDateiname
        '
        Me.LBLDateiname.Location = New System.Drawing.Point(14, 35)
        Me.LBLDateiname.Name = "LBLDateiname"
        Me.LBLDateiname.Size = New System.Drawing.Size(285, 18)
        Me.LBLDateiname.TabIndex = 7
        Me.LBLDateiname.Text = "kopiere Datei:"
        '
        'LBLMBkopiert
        '
        Me.LBLMBkopiert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBLMBkopiert.Location = New System.Drawing.Point(302, 35)
        Me.LBLMBkopiert.Name = "LBLMBkopiert"
        Me.LBLMBkopiert.Size = New System.Drawing.Size(285, 18)
        Me.LBLMBkopiert.TabIndex = 8
        Me.LBLMBkopiert.Text = "0 MB von 0 MB"
        Me.LBLMBkopiert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CBfehlerLog
        '
        Me.CBfehlerLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CBfehlerLog.AutoSize = True
        Me.CBfehlerLog.Location = New System.Drawing.Point(15, 158)
        Me.CBfehlerLog.Name = "CBfehlerLog"
        Me.CBfehlerLog.Size = New System.Drawing.Size(122, 17)
        Me.CBfehlerLog.TabIndex = 9
        Me.CBfehlerLog.Text = "&Fehler Log anzeigen"
        Me.CBfehlerLog.UseVisualStyleBackColor = True
        '
        'BTNLogDatei
        '
        Me.BTNLogDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTNLogDatei.Location = New System.Drawing.Point(230, 155)
        Me.BTNLogDatei.Name = "BTNLogDatei"
        Me.BTNLogDatei.Size = New System.Drawing.Size(145, 23)
        Me.BTNLogDatei.TabIndex = 10
        Me.BTNLogDatei.Text = "Log-Datei erstellen"
        Me.BTNLogDatei.UseVisualStyleBackColor = True
        '
        'CopyBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 190)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTNLogDatei)
        Me.Controls.Add(Me.CBfehlerLog)
        Me.Controls.Add(Me.LBLMBkopiert)
        Me.Controls.Add(Me.LBLDateiname)
        Me.Controls.Add(Me.PBMB)
        Me.Controls.Add(Me.LBLDateienkopiert)
        Me.Controls.Add(Me.LBFehler)
        Me.Controls.Add(Me.LBLAppname)
        Me.Controls.Add(Me.PBAnzahl)
        Me.Controls.Add(Me.BTNAbbrechen)
        Me.Controls.Add(Me.BTNClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(620, 700)
        Me.MinimumSize = New System.Drawing.Size(620, 228)
        Me.Name = "CopyBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CopyBox"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PBAnzahl As System.Windows.Forms.ProgressBar
    Friend WithEvents BTNAbbrechen As System.Windows.Forms.Button
    Friend WithEvents LBLAppname As System.Windows.Forms.Label
    Friend WithEvents LBFehler As System.Windows.Forms.ListBox
    Friend WithEvents BTNClose As System.Windows.Forms.Button
    Friend WithEvents LBLDateienkopiert As System.Windows.Forms.Label
    Friend WithEvents PBMB As System.Windows.Forms.ProgressBar
    Friend WithEvents LBLDateiname As System.Windows.Forms.Label
    Friend WithEvents LBLMBkopiert As System.Windows.Forms.Label
    Friend WithEvents CBfehlerLog As System.Windows.Forms.CheckBox
    Friend WithEvents BTNLogDatei As System.Windows.Forms.Button
End Class
