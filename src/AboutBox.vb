''' <summary>
''' Fills the about dialog's caption and labels from the assembly information when it loads, and
''' closes the dialog when OK is clicked.
''' </summary>
Public Class AboutBox

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Info " & My.Application.Info.AssemblyName
        LBLName.Text = My.Application.Info.ProductName
        ' The version comes from ProgMain, not from the assembly information that the other labels
        ' use.
        LBLVersion.Text = "Version: " & ProgMain.Version
        LBLCopyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        Me.Close()
    End Sub

End Class
