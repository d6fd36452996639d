<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NoiseDataListForm
  Inherits System.Windows.Forms.Form

  'Form 覆寫 Dispose 以清除元件清單。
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

  '為 Windows Form 設計工具的必要項
  Private components As System.ComponentModel.IContainer

  '注意:  以下為 Windows Form 設計工具所需的程序
  '可以使用 Windows Form 設計工具進行修改。
  '請不要使用程式碼編輯器進行修改。
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NoiseDataListForm))
    Me.NoiseDataListView = New System.Windows.Forms.ListView()
    Me.ItemColumnHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.StartTimeColumnHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.EndTimeColumnHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.StartReasonColumnHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.StopReason = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
    Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
    Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
    Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
    Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
    Me.PrintSetupToolStripButton = New System.Windows.Forms.ToolStripButton()
    Me.內容CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.索引IToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.搜尋SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
    Me.關於AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.自訂CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.選項OToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.復原UToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.取消復原RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
    Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
    Me.全選AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.剪下TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.複製CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.貼上PToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'NoiseDataListView
    '
    Me.NoiseDataListView.CheckBoxes = True
    Me.NoiseDataListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ItemColumnHeader, Me.StartTimeColumnHeader, Me.EndTimeColumnHeader, Me.StartReasonColumnHeader, Me.StopReason})
    resources.ApplyResources(Me.NoiseDataListView, "NoiseDataListView")
    Me.NoiseDataListView.ForeColor = System.Drawing.SystemColors.WindowText
    Me.NoiseDataListView.FullRowSelect = True
    Me.NoiseDataListView.GridLines = True
    Me.NoiseDataListView.MultiSelect = False
    Me.NoiseDataListView.Name = "NoiseDataListView"
    Me.NoiseDataListView.UseCompatibleStateImageBehavior = False
    Me.NoiseDataListView.View = System.Windows.Forms.View.Details
    Me.NoiseDataListView.VirtualMode = True
    '
    'ItemColumnHeader
    '
    resources.ApplyResources(Me.ItemColumnHeader, "ItemColumnHeader")
    '
    'StartTimeColumnHeader
    '
    resources.ApplyResources(Me.StartTimeColumnHeader, "StartTimeColumnHeader")
    '
    'EndTimeColumnHeader
    '
    resources.ApplyResources(Me.EndTimeColumnHeader, "EndTimeColumnHeader")
    '
    'StartReasonColumnHeader
    '
    resources.ApplyResources(Me.StartReasonColumnHeader, "StartReasonColumnHeader")
    '
    'StopReason
    '
    resources.ApplyResources(Me.StopReason, "StopReason")
    '
    'ToolStrip1
    '
    Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripButton, Me.SaveToolStripButton, Me.toolStripSeparator6, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.PrintSetupToolStripButton})
    resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
    Me.ToolStrip1.Name = "ToolStrip1"
    '
    'OpenToolStripButton
    '
    Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.OpenToolStripButton, "OpenToolStripButton")
    Me.OpenToolStripButton.Name = "OpenToolStripButton"
    '
    'SaveToolStripButton
    '
    Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.SaveToolStripButton, "SaveToolStripButton")
    Me.SaveToolStripButton.Name = "SaveToolStripButton"
    '
    'toolStripSeparator6
    '
    Me.toolStripSeparator6.Name = "toolStripSeparator6"
    resources.ApplyResources(Me.toolStripSeparator6, "toolStripSeparator6")
    '
    'PrintToolStripButton
    '
    Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.PrintToolStripButton, "PrintToolStripButton")
    Me.PrintToolStripButton.Name = "PrintToolStripButton"
    '
    'PrintPreviewToolStripButton
    '
    Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.PrintPreviewToolStripButton, "PrintPreviewToolStripButton")
    Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
    '
    'PrintSetupToolStripButton
    '
    Me.PrintSetupToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.PrintSetupToolStripButton, "PrintSetupToolStripButton")
    Me.PrintSetupToolStripButton.Name = "PrintSetupToolStripButton"
    '
    '內容CToolStripMenuItem
    '
    Me.內容CToolStripMenuItem.Name = "內容CToolStripMenuItem"
    resources.ApplyResources(Me.內容CToolStripMenuItem, "內容CToolStripMenuItem")
    '
    '索引IToolStripMenuItem
    '
    Me.索引IToolStripMenuItem.Name = "索引IToolStripMenuItem"
    resources.ApplyResources(Me.索引IToolStripMenuItem, "索引IToolStripMenuItem")
    '
    '搜尋SToolStripMenuItem
    '
    Me.搜尋SToolStripMenuItem.Name = "搜尋SToolStripMenuItem"
    resources.ApplyResources(Me.搜尋SToolStripMenuItem, "搜尋SToolStripMenuItem")
    '
    'toolStripSeparator5
    '
    Me.toolStripSeparator5.Name = "toolStripSeparator5"
    resources.ApplyResources(Me.toolStripSeparator5, "toolStripSeparator5")
    '
    '關於AToolStripMenuItem
    '
    Me.關於AToolStripMenuItem.Name = "關於AToolStripMenuItem"
    resources.ApplyResources(Me.關於AToolStripMenuItem, "關於AToolStripMenuItem")
    '
    '自訂CToolStripMenuItem
    '
    Me.自訂CToolStripMenuItem.Name = "自訂CToolStripMenuItem"
    resources.ApplyResources(Me.自訂CToolStripMenuItem, "自訂CToolStripMenuItem")
    '
    '選項OToolStripMenuItem
    '
    Me.選項OToolStripMenuItem.Name = "選項OToolStripMenuItem"
    resources.ApplyResources(Me.選項OToolStripMenuItem, "選項OToolStripMenuItem")
    '
    '復原UToolStripMenuItem
    '
    Me.復原UToolStripMenuItem.Name = "復原UToolStripMenuItem"
    resources.ApplyResources(Me.復原UToolStripMenuItem, "復原UToolStripMenuItem")
    '
    '取消復原RToolStripMenuItem
    '
    Me.取消復原RToolStripMenuItem.Name = "取消復原RToolStripMenuItem"
    resources.ApplyResources(Me.取消復原RToolStripMenuItem, "取消復原RToolStripMenuItem")
    '
    'toolStripSeparator3
    '
    Me.toolStripSeparator3.Name = "toolStripSeparator3"
    resources.ApplyResources(Me.toolStripSeparator3, "toolStripSeparator3")
    '
    'toolStripSeparator4
    '
    Me.toolStripSeparator4.Name = "toolStripSeparator4"
    resources.ApplyResources(Me.toolStripSeparator4, "toolStripSeparator4")
    '
    '全選AToolStripMenuItem
    '
    Me.全選AToolStripMenuItem.Name = "全選AToolStripMenuItem"
    resources.ApplyResources(Me.全選AToolStripMenuItem, "全選AToolStripMenuItem")
    '
    '剪下TToolStripMenuItem
    '
    resources.ApplyResources(Me.剪下TToolStripMenuItem, "剪下TToolStripMenuItem")
    Me.剪下TToolStripMenuItem.Name = "剪下TToolStripMenuItem"
    '
    '複製CToolStripMenuItem
    '
    resources.ApplyResources(Me.複製CToolStripMenuItem, "複製CToolStripMenuItem")
    Me.複製CToolStripMenuItem.Name = "複製CToolStripMenuItem"
    '
    '貼上PToolStripMenuItem
    '
    resources.ApplyResources(Me.貼上PToolStripMenuItem, "貼上PToolStripMenuItem")
    Me.貼上PToolStripMenuItem.Name = "貼上PToolStripMenuItem"
    '
    'NoiseDataListForm
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.NoiseDataListView)
    Me.Controls.Add(Me.ToolStrip1)
    Me.Name = "NoiseDataListForm"
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents NoiseDataListView As System.Windows.Forms.ListView
  Friend WithEvents ItemColumnHeader As System.Windows.Forms.ColumnHeader
  Friend WithEvents StartTimeColumnHeader As System.Windows.Forms.ColumnHeader
  Friend WithEvents EndTimeColumnHeader As System.Windows.Forms.ColumnHeader
  Friend WithEvents StartReasonColumnHeader As System.Windows.Forms.ColumnHeader
  Friend WithEvents StopReason As System.Windows.Forms.ColumnHeader
  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents 內容CToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents 索引IToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents 搜尋SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents 關於AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents 自訂CToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents 選項OToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents 復原UToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents 取消復原RToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents 剪下TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents 複製CToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents 貼上PToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents 全選AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents PrintPreviewToolStripButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents PrintSetupToolStripButton As System.Windows.Forms.ToolStripButton
End Class
