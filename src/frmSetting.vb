''' <summary>
''' Settings dialog whose property grid edits My.Settings directly. OK persists the edits with Save,
''' and Cancel discards them with Reload, which restores the last saved values.
''' </summary>
Public Class frmSetting

    Private Sub frmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.PropertyGrid1.SelectedObject = My.Settings
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        My.Settings.Save()
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        My.Settings.Reload()
        Close()
    End Sub
End Class
