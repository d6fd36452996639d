<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NoiseReportUserForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NoiseReportUserForm))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.UserInfoTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.UserCompanyNameTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UserWearerNameTextBox = New System.Windows.Forms.TextBox()
        Me.UserLocationTextBox = New System.Windows.Forms.TextBox()
        Me.UserDepartmentTextBox = New System.Windows.Forms.TextBox()
        Me.UserJobFunctionTextBox = New System.Windows.Forms.TextBox()
        Me.UserPayrollNumberTextBox = New System.Windows.Forms.TextBox()
        Me.UserIdNumberTextBox = New System.Windows.Forms.TextBox()
        Me.UserNoteTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.UserInfoTableLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'UserInfoTableLayoutPanel
        '
        resources.ApplyResources(Me.UserInfoTableLayoutPanel, "UserInfoTableLayoutPanel")
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.Label24, 0, 7)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.UserCompanyNameTextBox, 1, 0)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.Label1, 0, 0)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.UserWearerNameTextBox, 1, 1)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.UserLocationTextBox, 1, 2)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.UserDepartmentTextBox, 1, 3)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.UserJobFunctionTextBox, 1, 4)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.UserPayrollNumberTextBox, 1, 5)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.UserIdNumberTextBox, 1, 6)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.UserNoteTextBox, 1, 7)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.Label2, 0, 1)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.Label3, 0, 2)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.Label4, 0, 3)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.Label20, 0, 4)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.Label21, 0, 5)
        Me.UserInfoTableLayoutPanel.Controls.Add(Me.Label23, 0, 6)
        Me.UserInfoTableLayoutPanel.Name = "UserInfoTableLayoutPanel"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'UserCompanyNameTextBox
        '
        resources.ApplyResources(Me.UserCompanyNameTextBox, "UserCompanyNameTextBox")
        Me.UserCompanyNameTextBox.Name = "UserCompanyNameTextBox"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'UserWearerNameTextBox
        '
        resources.ApplyResources(Me.UserWearerNameTextBox, "UserWearerNameTextBox")
        Me.UserWearerNameTextBox.Name = "UserWearerNameTextBox"
        '
        'UserLocationTextBox
        '
        resources.ApplyResources(Me.UserLocationTextBox, "UserLocationTextBox")
        Me.UserLocationTextBox.Name = "UserLocationTextBox"
        '
        'UserDepartmentTextBox
        '
        resources.ApplyResources(Me.UserDepartmentTextBox, "UserDepartmentTextBox")
        Me.UserDepartmentTextBox.Name = "UserDepartmentTextBox"
        '
        'UserJobFunctionTextBox
        '
        resources.ApplyResources(Me.UserJobFunctionTextBox, "UserJobFunctionTextBox")
        Me.UserJobFunctionTextBox.Name = "UserJobFunctionTextBox"
        '
        'UserPayrollNumberTextBox
        '
        resources.ApplyResources(Me.UserPayrollNumberTextBox, "UserPayrollNumberTextBox")
        Me.UserPayrollNumberTextBox.Name = "UserPayrollNumberTextBox"
        '
        'UserIdNumberTextBox
        '
        resources.ApplyResources(Me.UserIdNumberTextBox, "UserIdNumberTextBox")
        Me.UserIdNumberTextBox.Name = "UserIdNumberTextBox"
        '
        'UserNoteTextBox
        '
        resources.ApplyResources(Me.UserNoteTextBox, "UserNoteTextBox")
        Me.UserNoteTextBox.Name = "UserNoteTextBox"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'NoiseReportUserForm
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.UserInfoTableLayoutPanel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NoiseReportUserForm"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.UserInfoTableLayoutPanel.ResumeLayout(False)
        Me.UserInfoTableLayoutPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents UserInfoTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents UserCompanyNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UserWearerNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserLocationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserDepartmentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserJobFunctionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserPayrollNumberTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserIdNumberTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserNoteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label

End Class
