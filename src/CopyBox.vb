''' <summary>
''' A dialog that shows copy progress, hiding the main form ProgMain on load and showing it again
''' when closing. The cancel button only sets the public KopierenAbbrechen flag and stops nothing
''' itself. The close button starts hidden and disabled. Errors listed in LBFehler can be written to
''' Log.txt in ProgMain.Verzeichnis and opened, and a checkbox changes the form height to show or
''' hide that list.
''' </summary>
Public Class CopyBox
    ''' <summary>
    ''' Reset to False on every load and set to True only by the cancel button.
    ''' </summary>
    Public KopierenAbbrechen As Boolean

    Private Sub CopyBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.ProductName
        BTNClose.Enabled = False
        BTNClose.Visible = False
        KopierenAbbrechen = False
        PBAnzahl.Value = 0
        ProgMain.Hide()
    End Sub

    Private Sub CopyBox_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ProgMain.Show()
    End Sub

    Private Sub BTNAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNAbbrechen.Click
        KopierenAbbrechen = True
    End Sub

    Private Sub BTNClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNClose.Click
        Me.Close()
    End Sub

    Private Sub BTNLogDatei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNLogDatei.Click
        Try
            If IO.File.Exists(ProgMain.Verzeichnis & "\Log.txt") = True Then
                ' The old log is deleted first because every later write appends (last argument
                ' True).
                IO.File.Delete(ProgMain.Verzeichnis & "\Log.txt")
            End If
            Dim fehlertext As Object
            For Each fehlertext In LBFehler.Items
                My.Computer.FileSystem.WriteAllText(ProgMain.Verzeichnis & "\Log.txt", fehlertext & vbNewLine, True)
            Next
            ' Version and directory lines follow the errors, so an empty list leaves only these
            ' two lines.
            My.Computer.FileSystem.WriteAllText(ProgMain.Verzeichnis & "\Log.txt", "PEPT-Version: " & ProgMain.Version & vbNewLine, True)
            My.Computer.FileSystem.WriteAllText(ProgMain.Verzeichnis & "\Log.txt", "PEPT-Verzeichnis: " & My.Application.Info.DirectoryPath & vbNewLine, True)
            ' Any failure while deleting, writing or opening the log ends in the critical message
            ' box below.
            Process.Start(ProgMain.Verzeichnis & "\Log.txt")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub CBfehlerLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBfehlerLog.CheckedChanged
        If CBfehlerLog.Checked = True Then
            ' Opens the form to its full height (MaximumSize) to show the error list.
            Me.Height = Me.MaximumSize.Height
            Me.CenterToScreen()
        Else
            ' Shrinks the form back to its smallest height (MinimumSize).
            Me.Height = Me.MinimumSize.Height
            Me.CenterToScreen()
        End If
    End Sub
End Class
