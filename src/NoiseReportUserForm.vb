''' <summary>
''' Dialog that closes with DialogResult OK or Cancel depending on which button is pressed. On load,
''' when the UI culture name is exactly "es", it widens the first column of the user info table to
''' 180 and the panel to 435. A culture named "es-ES" does not match and keeps the designer sizes.
''' </summary>
Public Class NoiseReportUserForm

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub NoiseReportUserForm_Load( _
        sender As System.Object, _
       e As System.EventArgs _
    ) Handles MyBase.Load
        If (System.Threading.Thread.CurrentThread.CurrentUICulture.Name = "es") Then
            UserInfoTableLayoutPanel.ColumnStyles(0).Width = 180.0F
            UserInfoTableLayoutPanel.Width = 435
        End If
    End Sub
End Class
