<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox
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
        Me.LBLName = New System.Windows.Forms.Label()
        Me.LBLVersion = New System.Windows.Forms.Label()
        Me.LBLCopyright = New System.Windows.Forms.Label()
        Me.BTNOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBLName
        '
        Me.LBLName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LBLName.Location = New System.Drawing.Point(12, 12)
        Me.LBLName.Name = "LBLName"
        Me.LBLName.Size = New System.Drawing.Size(280, 20)
        Me.LBLName.TabIndex = 0
        Me.LBLName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBLVersion
        '
        Me.LBLVersion.Location = New System.Drawing.Point(12, 40)
        Me.LBLVersion.Name = "LBLVersion"
        Me.LBLVersion.Size = New System.Drawing.Size(280, 20)
        Me.LBLVersion.TabIndex = 1
        Me.LBLVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBLCopyright
        '
        Me.LBLCopyright.Location = New System.Drawing.Point(12, 64)
        Me.LBLCopyright.Name = "LBLCopyright"
        Me.LBLCopyright.Size = New System.Drawing.Size(280, 20)
        Me.LBLCopyright.TabIndex = 2
        Me.LBLCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BTNOK
        '
        Me.BTNOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BTNOK.Location = New System.Drawing.Point(112, 96)
        Me.BTNOK.Name = "BTNOK"
        Me.BTNOK.Size = New System.Drawing.Size(80, 23)
        Me.BTNOK.TabIndex = 3
        Me.BTNOK.Text = "&OK"
        Me.BTNOK.UseVisualStyleBackColor = True
        '
        'AboutBox
        '
        Me.AcceptButton = Me.BTNOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(304, 131)
        Me.Controls.Add(Me.BTNOK)
        Me.Controls.Add(Me.LBLCopyright)
        Me.Controls.Add(Me.LBLVersion)
        Me.Controls.Add(Me.LBLName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AboutBox"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBLName As System.Windows.Forms.Label
    Friend WithEvents LBLVersion As System.Windows.Forms.Label
    Friend WithEvents LBLCopyright As System.Windows.Forms.Label
    Friend WithEvents BTNOK As System.Windows.Forms.Button
End Class
