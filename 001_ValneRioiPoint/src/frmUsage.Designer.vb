<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsage
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsage))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.ButtonExport = New System.Windows.Forms.Button()
        Me.ButtonRetrieve = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.UiPanelManager1 = New Janus.Windows.UI.Dock.UIPanelManager(Me.components)
        Me.Filter = New Janus.Windows.UI.Dock.UIPanel()
        Me.FilterContainer = New Janus.Windows.UI.Dock.UIPanelInnerContainer()
        Me.CheckBoxConsolidate = New System.Windows.Forms.CheckBox()
        Me.ButtonDeselectAll = New System.Windows.Forms.Button()
        Me.ButtonSelectAll = New System.Windows.Forms.Button()
        Me.DateTimePickerEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DateTimePickerStart = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckedListBoxPlaylistTypes = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckedListBoxPlayers = New System.Windows.Forms.CheckedListBox()
        Me.uiPanel0 = New Janus.Windows.UI.Dock.UIPanel()
        Me.uiPanel0Container = New Janus.Windows.UI.Dock.UIPanelInnerContainer()
        Me.PanelProcessing = New System.Windows.Forms.Panel()
        Me.ProgressBarSpecific = New System.Windows.Forms.ProgressBar()
        Me.ProgressBarOverall = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelRunningStatus = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.UiPanelManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Filter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Filter.SuspendLayout()
        Me.FilterContainer.SuspendLayout()
        CType(Me.uiPanel0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanel0.SuspendLayout()
        Me.uiPanel0Container.SuspendLayout()
        Me.PanelProcessing.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonExport, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(636, 533)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OK_Button.Location = New System.Drawing.Point(76, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Close"
        '
        'ButtonExport
        '
        Me.ButtonExport.Enabled = False
        Me.ButtonExport.Location = New System.Drawing.Point(3, 3)
        Me.ButtonExport.Name = "ButtonExport"
        Me.ButtonExport.Size = New System.Drawing.Size(67, 23)
        Me.ButtonExport.TabIndex = 1
        Me.ButtonExport.Text = "Export"
        Me.ButtonExport.UseVisualStyleBackColor = True
        '
        'ButtonRetrieve
        '
        Me.ButtonRetrieve.Enabled = False
        Me.ButtonRetrieve.Location = New System.Drawing.Point(11, 510)
        Me.ButtonRetrieve.Name = "ButtonRetrieve"
        Me.ButtonRetrieve.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRetrieve.TabIndex = 4
        Me.ButtonRetrieve.Text = "Retrieve"
        Me.ButtonRetrieve.UseVisualStyleBackColor = True
        '
        'ButtonClear
        '
        Me.ButtonClear.Location = New System.Drawing.Point(136, 510)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClear.TabIndex = 5
        Me.ButtonClear.Text = "Clear"
        Me.ButtonClear.UseVisualStyleBackColor = True
        '
        'UiPanelManager1
        '
        Me.UiPanelManager1.ContainerControl = Me
        Me.UiPanelManager1.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2010
        '
        'Filter
        '
        Me.Filter.Id = New System.Guid("7980e84a-80cb-4d12-9209-5f376dd8afe4")
        Me.UiPanelManager1.Panels.Add(Me.Filter)
        Me.uiPanel0.Id = New System.Guid("d24fa01d-d67b-4b11-9ce9-2e03b7e8bf49")
        Me.UiPanelManager1.Panels.Add(Me.uiPanel0)
        '
        'Design-time properties
        '
        Me.UiPanelManager1.BeginPanelInfo()
        Me.UiPanelManager1.AddDockPanelInfo(New System.Guid("7980e84a-80cb-4d12-9209-5f376dd8afe4"), Janus.Windows.UI.Dock.PanelDockStyle.Left, New System.Drawing.Size(228, 568), True)
        Me.UiPanelManager1.AddDockPanelInfo(New System.Guid("d24fa01d-d67b-4b11-9ce9-2e03b7e8bf49"), Janus.Windows.UI.Dock.PanelDockStyle.Fill, New System.Drawing.Size(560, 568), True)
        Me.UiPanelManager1.AddFloatingPanelInfo(New System.Guid("7980e84a-80cb-4d12-9209-5f376dd8afe4"), New System.Drawing.Point(-1, -1), New System.Drawing.Size(-1, -1), False)
        Me.UiPanelManager1.AddFloatingPanelInfo(New System.Guid("d24fa01d-d67b-4b11-9ce9-2e03b7e8bf49"), New System.Drawing.Point(-1, -1), New System.Drawing.Size(-1, -1), False)
        Me.UiPanelManager1.EndPanelInfo()
        '
        'Filter
        '
        Me.Filter.CloseButtonVisible = Janus.Windows.UI.InheritableBoolean.[False]
        Me.Filter.InnerContainer = Me.FilterContainer
        Me.Filter.Location = New System.Drawing.Point(3, 3)
        Me.Filter.Name = "Filter"
        Me.Filter.Size = New System.Drawing.Size(228, 568)
        Me.Filter.TabIndex = 4
        Me.Filter.Text = "Filter"
        '
        'FilterContainer
        '
        Me.FilterContainer.Controls.Add(Me.CheckBoxConsolidate)
        Me.FilterContainer.Controls.Add(Me.ButtonDeselectAll)
        Me.FilterContainer.Controls.Add(Me.ButtonSelectAll)
        Me.FilterContainer.Controls.Add(Me.DateTimePickerEnd)
        Me.FilterContainer.Controls.Add(Me.ButtonClear)
        Me.FilterContainer.Controls.Add(Me.ButtonRetrieve)
        Me.FilterContainer.Controls.Add(Me.Label7)
        Me.FilterContainer.Controls.Add(Me.DateTimePickerStart)
        Me.FilterContainer.Controls.Add(Me.Label6)
        Me.FilterContainer.Controls.Add(Me.Label5)
        Me.FilterContainer.Controls.Add(Me.CheckedListBoxPlaylistTypes)
        Me.FilterContainer.Controls.Add(Me.Label2)
        Me.FilterContainer.Controls.Add(Me.CheckedListBoxPlayers)
        Me.FilterContainer.Location = New System.Drawing.Point(1, 23)
        Me.FilterContainer.Name = "FilterContainer"
        Me.FilterContainer.Size = New System.Drawing.Size(222, 544)
        Me.FilterContainer.TabIndex = 0
        '
        'CheckBoxConsolidate
        '
        Me.CheckBoxConsolidate.AutoSize = True
        Me.CheckBoxConsolidate.Location = New System.Drawing.Point(11, 479)
        Me.CheckBoxConsolidate.Name = "CheckBoxConsolidate"
        Me.CheckBoxConsolidate.Size = New System.Drawing.Size(152, 17)
        Me.CheckBoxConsolidate.TabIndex = 10
        Me.CheckBoxConsolidate.Text = "Consolidate information"
        Me.CheckBoxConsolidate.UseVisualStyleBackColor = True
        '
        'ButtonDeselectAll
        '
        Me.ButtonDeselectAll.Location = New System.Drawing.Point(136, 227)
        Me.ButtonDeselectAll.Name = "ButtonDeselectAll"
        Me.ButtonDeselectAll.Size = New System.Drawing.Size(75, 23)
        Me.ButtonDeselectAll.TabIndex = 9
        Me.ButtonDeselectAll.Text = "Deselect all"
        Me.ButtonDeselectAll.UseVisualStyleBackColor = True
        '
        'ButtonSelectAll
        '
        Me.ButtonSelectAll.Location = New System.Drawing.Point(11, 227)
        Me.ButtonSelectAll.Name = "ButtonSelectAll"
        Me.ButtonSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSelectAll.TabIndex = 8
        Me.ButtonSelectAll.Text = "Select all"
        Me.ButtonSelectAll.UseVisualStyleBackColor = True
        '
        'DateTimePickerEnd
        '
        Me.DateTimePickerEnd.Location = New System.Drawing.Point(11, 443)
        Me.DateTimePickerEnd.Name = "DateTimePickerEnd"
        Me.DateTimePickerEnd.Size = New System.Drawing.Size(200, 22)
        Me.DateTimePickerEnd.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 427)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "End:"
        '
        'DateTimePickerStart
        '
        Me.DateTimePickerStart.Location = New System.Drawing.Point(11, 402)
        Me.DateTimePickerStart.Name = "DateTimePickerStart"
        Me.DateTimePickerStart.Size = New System.Drawing.Size(200, 22)
        Me.DateTimePickerStart.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 386)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Start:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 263)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Playlist types:"
        '
        'CheckedListBoxPlaylistTypes
        '
        Me.CheckedListBoxPlaylistTypes.CheckOnClick = True
        Me.CheckedListBoxPlaylistTypes.FormattingEnabled = True
        Me.CheckedListBoxPlaylistTypes.Items.AddRange(New Object() {"Video playlist", "Audio playlist", "Ticker", "Video signal", "Streaming video"})
        Me.CheckedListBoxPlaylistTypes.Location = New System.Drawing.Point(11, 279)
        Me.CheckedListBoxPlaylistTypes.Name = "CheckedListBoxPlaylistTypes"
        Me.CheckedListBoxPlaylistTypes.Size = New System.Drawing.Size(200, 72)
        Me.CheckedListBoxPlaylistTypes.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Players:"
        '
        'CheckedListBoxPlayers
        '
        Me.CheckedListBoxPlayers.CheckOnClick = True
        Me.CheckedListBoxPlayers.FormattingEnabled = True
        Me.CheckedListBoxPlayers.Location = New System.Drawing.Point(11, 25)
        Me.CheckedListBoxPlayers.Name = "CheckedListBoxPlayers"
        Me.CheckedListBoxPlayers.Size = New System.Drawing.Size(200, 157)
        Me.CheckedListBoxPlayers.TabIndex = 0
        '
        'uiPanel0
        '
        Me.uiPanel0.BorderPanel = Janus.Windows.UI.InheritableBoolean.[False]
        Me.uiPanel0.CaptionVisible = Janus.Windows.UI.InheritableBoolean.[False]
        Me.uiPanel0.InnerContainer = Me.uiPanel0Container
        Me.uiPanel0.Location = New System.Drawing.Point(231, 3)
        Me.uiPanel0.Name = "uiPanel0"
        Me.uiPanel0.Size = New System.Drawing.Size(560, 568)
        Me.uiPanel0.TabIndex = 4
        Me.uiPanel0.Text = "Grid"
        '
        'uiPanel0Container
        '
        Me.uiPanel0Container.Controls.Add(Me.PanelProcessing)
        Me.uiPanel0Container.Controls.Add(Me.DataGridView1)
        Me.uiPanel0Container.Location = New System.Drawing.Point(0, 0)
        Me.uiPanel0Container.Name = "uiPanel0Container"
        Me.uiPanel0Container.Size = New System.Drawing.Size(560, 568)
        Me.uiPanel0Container.TabIndex = 0
        '
        'PanelProcessing
        '
        Me.PanelProcessing.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelProcessing.Controls.Add(Me.ProgressBarSpecific)
        Me.PanelProcessing.Controls.Add(Me.ProgressBarOverall)
        Me.PanelProcessing.Controls.Add(Me.Label1)
        Me.PanelProcessing.Controls.Add(Me.LabelRunningStatus)
        Me.PanelProcessing.Location = New System.Drawing.Point(54, 210)
        Me.PanelProcessing.Name = "PanelProcessing"
        Me.PanelProcessing.Size = New System.Drawing.Size(443, 152)
        Me.PanelProcessing.TabIndex = 9
        Me.PanelProcessing.Visible = False
        '
        'ProgressBarSpecific
        '
        Me.ProgressBarSpecific.Location = New System.Drawing.Point(20, 105)
        Me.ProgressBarSpecific.Name = "ProgressBarSpecific"
        Me.ProgressBarSpecific.Size = New System.Drawing.Size(403, 23)
        Me.ProgressBarSpecific.TabIndex = 12
        '
        'ProgressBarOverall
        '
        Me.ProgressBarOverall.Location = New System.Drawing.Point(20, 37)
        Me.ProgressBarOverall.Name = "ProgressBarOverall"
        Me.ProgressBarOverall.Size = New System.Drawing.Size(403, 23)
        Me.ProgressBarOverall.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Overall progress"
        '
        'LabelRunningStatus
        '
        Me.LabelRunningStatus.Location = New System.Drawing.Point(17, 79)
        Me.LabelRunningStatus.Name = "LabelRunningStatus"
        Me.LabelRunningStatus.Size = New System.Drawing.Size(396, 18)
        Me.LabelRunningStatus.TabIndex = 9
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(6, 9)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(545, 515)
        Me.DataGridView1.TabIndex = 7
        '
        'SaveFileDialog1
        '
        '
        'frmUsage
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New System.Drawing.Size(794, 574)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.uiPanel0)
        Me.Controls.Add(Me.Filter)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUsage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Usage report"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.UiPanelManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Filter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Filter.ResumeLayout(False)
        Me.FilterContainer.ResumeLayout(False)
        Me.FilterContainer.PerformLayout()
        CType(Me.uiPanel0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanel0.ResumeLayout(False)
        Me.uiPanel0Container.ResumeLayout(False)
        Me.PanelProcessing.ResumeLayout(False)
        Me.PanelProcessing.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents ButtonRetrieve As System.Windows.Forms.Button
    Friend WithEvents ButtonClear As System.Windows.Forms.Button
    Friend WithEvents UiPanelManager1 As Janus.Windows.UI.Dock.UIPanelManager
    Friend WithEvents Filter As Janus.Windows.UI.Dock.UIPanel
    Friend WithEvents FilterContainer As Janus.Windows.UI.Dock.UIPanelInnerContainer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBoxPlayers As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBoxPlaylistTypes As System.Windows.Forms.CheckedListBox
    Friend WithEvents DateTimePickerEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ButtonDeselectAll As System.Windows.Forms.Button
    Friend WithEvents ButtonSelectAll As System.Windows.Forms.Button
    Friend WithEvents uiPanel0 As Janus.Windows.UI.Dock.UIPanel
    Friend WithEvents uiPanel0Container As Janus.Windows.UI.Dock.UIPanelInnerContainer
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonExport As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PanelProcessing As System.Windows.Forms.Panel
    Friend WithEvents ProgressBarSpecific As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBarOverall As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelRunningStatus As System.Windows.Forms.Label
    Friend WithEvents CheckBoxConsolidate As System.Windows.Forms.CheckBox

End Class
