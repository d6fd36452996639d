<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SoundDataListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SoundDataListForm))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SoundDataListView = New System.Windows.Forms.ListView()
        Me.ItemColumnHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DateTimeColumnHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.dBColumnHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ModeColumnHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TimeWeightColumnHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FrequencyWeightColumnHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.RangeColumnHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.FrequencyWeightComboBox = New System.Windows.Forms.ComboBox()
        Me.FrequencyWeightLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TimeWeightLabel = New System.Windows.Forms.Label()
        Me.TimeWeightComboBox = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ModeComboBox = New System.Windows.Forms.ComboBox()
        Me.ModeLabel = New System.Windows.Forms.Label()
        Me.LeqSelButton = New System.Windows.Forms.Button()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GraphToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripButton, Me.SaveToolStripButton, Me.toolStripSeparator, Me.GraphToolStripButton})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'toolStripSeparator
        '
        resources.ApplyResources(Me.toolStripSeparator, "toolStripSeparator")
        Me.toolStripSeparator.Name = "toolStripSeparator"
        '
        'SoundDataListView
        '
        resources.ApplyResources(Me.SoundDataListView, "SoundDataListView")
        Me.SoundDataListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ItemColumnHeader, Me.DateTimeColumnHeader, Me.dBColumnHeader, Me.ModeColumnHeader, Me.TimeWeightColumnHeader, Me.FrequencyWeightColumnHeader, Me.RangeColumnHeader})
        Me.SoundDataListView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SoundDataListView.FullRowSelect = True
        Me.SoundDataListView.GridLines = True
        Me.SoundDataListView.Name = "SoundDataListView"
        Me.SoundDataListView.UseCompatibleStateImageBehavior = False
        Me.SoundDataListView.View = System.Windows.Forms.View.Details
        Me.SoundDataListView.VirtualMode = True
        '
        'ItemColumnHeader
        '
        resources.ApplyResources(Me.ItemColumnHeader, "ItemColumnHeader")
        '
        'DateTimeColumnHeader
        '
        resources.ApplyResources(Me.DateTimeColumnHeader, "DateTimeColumnHeader")
        '
        'dBColumnHeader
        '
        resources.ApplyResources(Me.dBColumnHeader, "dBColumnHeader")
        '
        'ModeColumnHeader
        '
        resources.ApplyResources(Me.ModeColumnHeader, "ModeColumnHeader")
        '
        'TimeWeightColumnHeader
        '
        resources.ApplyResources(Me.TimeWeightColumnHeader, "TimeWeightColumnHeader")
        '
        'FrequencyWeightColumnHeader
        '
        resources.ApplyResources(Me.FrequencyWeightColumnHeader, "FrequencyWeightColumnHeader")
        '
        'RangeColumnHeader
        '
        resources.ApplyResources(Me.RangeColumnHeader, "RangeColumnHeader")
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LeqSelButton, 3, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.FrequencyWeightComboBox, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.FrequencyWeightLabel, 0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'FrequencyWeightComboBox
        '
        resources.ApplyResources(Me.FrequencyWeightComboBox, "FrequencyWeightComboBox")
        Me.FrequencyWeightComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FrequencyWeightComboBox.FormattingEnabled = True
        Me.FrequencyWeightComboBox.Name = "FrequencyWeightComboBox"
        '
        'FrequencyWeightLabel
        '
        resources.ApplyResources(Me.FrequencyWeightLabel, "FrequencyWeightLabel")
        Me.FrequencyWeightLabel.Name = "FrequencyWeightLabel"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.TimeWeightLabel, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TimeWeightComboBox, 1, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'TimeWeightLabel
        '
        resources.ApplyResources(Me.TimeWeightLabel, "TimeWeightLabel")
        Me.TimeWeightLabel.Name = "TimeWeightLabel"
        '
        'TimeWeightComboBox
        '
        resources.ApplyResources(Me.TimeWeightComboBox, "TimeWeightComboBox")
        Me.TimeWeightComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TimeWeightComboBox.FormattingEnabled = True
        Me.TimeWeightComboBox.Name = "TimeWeightComboBox"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.ModeComboBox, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ModeLabel, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'ModeComboBox
        '
        resources.ApplyResources(Me.ModeComboBox, "ModeComboBox")
        Me.ModeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModeComboBox.FormattingEnabled = True
        Me.ModeComboBox.Name = "ModeComboBox"
        '
        'ModeLabel
        '
        resources.ApplyResources(Me.ModeLabel, "ModeLabel")
        Me.ModeLabel.Name = "ModeLabel"
        '
        'LeqSelButton
        '
        resources.ApplyResources(Me.LeqSelButton, "LeqSelButton")
        Me.LeqSelButton.Name = "LeqSelButton"
        Me.LeqSelButton.UseVisualStyleBackColor = True
        '
        'OpenToolStripButton
        '
        resources.ApplyResources(Me.OpenToolStripButton, "OpenToolStripButton")
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        '
        'SaveToolStripButton
        '
        resources.ApplyResources(Me.SaveToolStripButton, "SaveToolStripButton")
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        '
        'GraphToolStripButton
        '
        resources.ApplyResources(Me.GraphToolStripButton, "GraphToolStripButton")
        Me.GraphToolStripButton.CheckOnClick = True
        Me.GraphToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GraphToolStripButton.Name = "GraphToolStripButton"
        '
        'SoundDataListForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SoundDataListView)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SoundDataListForm"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GraphToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ModeLabel As System.Windows.Forms.Label
    Friend WithEvents TimeWeightComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TimeWeightLabel As System.Windows.Forms.Label
    Friend WithEvents ModeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FrequencyWeightComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FrequencyWeightLabel As System.Windows.Forms.Label
    Friend WithEvents LeqSelButton As System.Windows.Forms.Button
    Friend WithEvents SoundDataListView As System.Windows.Forms.ListView
    Friend WithEvents ItemColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents DateTimeColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents dBColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ModeColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents TimeWeightColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents FrequencyWeightColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents RangeColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
End Class
