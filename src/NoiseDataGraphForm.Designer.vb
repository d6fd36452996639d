<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NoiseDataGraphForm
    Inherits SoundDataGraphForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NoiseDataGraphForm))
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Visible = False
        '
        'NoiseDataGraphForm
        '
        resources.ApplyResources(Me, "$this")
        Me.Name = "NoiseDataGraphForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
