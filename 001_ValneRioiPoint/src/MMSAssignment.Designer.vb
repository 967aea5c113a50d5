<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MMSAssignment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MMSAssignment))
        Me.NumericUpDownHeight = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.NumericUpDownWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumericUpDownTop = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumericUpDownLeft = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButtonManualSize = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFullScreen = New System.Windows.Forms.RadioButton()
        Me.CheckBoxDay7 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxDay6 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDay5 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDay3 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDay2 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDay4 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDay1 = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxAllDay = New System.Windows.Forms.CheckBox()
        Me.MaskedTextBoxTimeTo = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxTimeFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DateTimePickerDateTo = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxPlayer = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblPorG = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxMMSChannel = New System.Windows.Forms.TextBox()
        Me.ComboBoxPriority = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.wmMMS = New AxWMPLib.AxWindowsMediaPlayer()
        CType(Me.NumericUpDownHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.NumericUpDownWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.wmMMS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NumericUpDownHeight
        '
        Me.NumericUpDownHeight.Enabled = False
        Me.NumericUpDownHeight.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.NumericUpDownHeight.Location = New System.Drawing.Point(108, 168)
        Me.NumericUpDownHeight.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownHeight.Name = "NumericUpDownHeight"
        Me.NumericUpDownHeight.Size = New System.Drawing.Size(140, 23)
        Me.NumericUpDownHeight.TabIndex = 5
        Me.NumericUpDownHeight.Value = New Decimal(New Integer() {300, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label10.Location = New System.Drawing.Point(41, 171)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 15)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Height:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.NumericUpDownHeight)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.NumericUpDownWidth)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.NumericUpDownTop)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.NumericUpDownLeft)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.RadioButtonManualSize)
        Me.GroupBox4.Controls.Add(Me.RadioButtonFullScreen)
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 121)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(388, 204)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Size"
        '
        'NumericUpDownWidth
        '
        Me.NumericUpDownWidth.Enabled = False
        Me.NumericUpDownWidth.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.NumericUpDownWidth.Location = New System.Drawing.Point(108, 138)
        Me.NumericUpDownWidth.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownWidth.Name = "NumericUpDownWidth"
        Me.NumericUpDownWidth.Size = New System.Drawing.Size(140, 23)
        Me.NumericUpDownWidth.TabIndex = 4
        Me.NumericUpDownWidth.Value = New Decimal(New Integer() {400, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label9.Location = New System.Drawing.Point(41, 141)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 15)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Width:"
        '
        'NumericUpDownTop
        '
        Me.NumericUpDownTop.Enabled = False
        Me.NumericUpDownTop.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.NumericUpDownTop.Location = New System.Drawing.Point(108, 108)
        Me.NumericUpDownTop.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownTop.Name = "NumericUpDownTop"
        Me.NumericUpDownTop.Size = New System.Drawing.Size(140, 23)
        Me.NumericUpDownTop.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label8.Location = New System.Drawing.Point(41, 111)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 15)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Top:"
        '
        'NumericUpDownLeft
        '
        Me.NumericUpDownLeft.Enabled = False
        Me.NumericUpDownLeft.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.NumericUpDownLeft.Location = New System.Drawing.Point(108, 75)
        Me.NumericUpDownLeft.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownLeft.Name = "NumericUpDownLeft"
        Me.NumericUpDownLeft.Size = New System.Drawing.Size(140, 23)
        Me.NumericUpDownLeft.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(41, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Left:"
        '
        'RadioButtonManualSize
        '
        Me.RadioButtonManualSize.AutoSize = True
        Me.RadioButtonManualSize.Checked = True
        Me.RadioButtonManualSize.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.RadioButtonManualSize.Location = New System.Drawing.Point(22, 48)
        Me.RadioButtonManualSize.Name = "RadioButtonManualSize"
        Me.RadioButtonManualSize.Size = New System.Drawing.Size(109, 19)
        Me.RadioButtonManualSize.TabIndex = 1
        Me.RadioButtonManualSize.TabStop = True
        Me.RadioButtonManualSize.Text = "Manual settings"
        Me.RadioButtonManualSize.UseVisualStyleBackColor = True
        '
        'RadioButtonFullScreen
        '
        Me.RadioButtonFullScreen.AutoSize = True
        Me.RadioButtonFullScreen.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.RadioButtonFullScreen.Location = New System.Drawing.Point(22, 22)
        Me.RadioButtonFullScreen.Name = "RadioButtonFullScreen"
        Me.RadioButtonFullScreen.Size = New System.Drawing.Size(81, 19)
        Me.RadioButtonFullScreen.TabIndex = 0
        Me.RadioButtonFullScreen.Text = "Full screen"
        Me.RadioButtonFullScreen.UseVisualStyleBackColor = True
        '
        'CheckBoxDay7
        '
        Me.CheckBoxDay7.AutoSize = True
        Me.CheckBoxDay7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CheckBoxDay7.Location = New System.Drawing.Point(22, 75)
        Me.CheckBoxDay7.Name = "CheckBoxDay7"
        Me.CheckBoxDay7.Size = New System.Drawing.Size(75, 19)
        Me.CheckBoxDay7.TabIndex = 6
        Me.CheckBoxDay7.Text = "Mondays"
        Me.CheckBoxDay7.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBoxDay7)
        Me.GroupBox3.Controls.Add(Me.CheckBoxDay6)
        Me.GroupBox3.Controls.Add(Me.CheckBoxDay5)
        Me.GroupBox3.Controls.Add(Me.CheckBoxDay3)
        Me.GroupBox3.Controls.Add(Me.CheckBoxDay2)
        Me.GroupBox3.Controls.Add(Me.CheckBoxDay4)
        Me.GroupBox3.Controls.Add(Me.CheckBoxDay1)
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.GroupBox3.Location = New System.Drawing.Point(420, 424)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(388, 119)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Recurrence"
        '
        'CheckBoxDay6
        '
        Me.CheckBoxDay6.AutoSize = True
        Me.CheckBoxDay6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CheckBoxDay6.Location = New System.Drawing.Point(274, 48)
        Me.CheckBoxDay6.Name = "CheckBoxDay6"
        Me.CheckBoxDay6.Size = New System.Drawing.Size(75, 19)
        Me.CheckBoxDay6.TabIndex = 5
        Me.CheckBoxDay6.Text = "Mondays"
        Me.CheckBoxDay6.UseVisualStyleBackColor = True
        '
        'CheckBoxDay5
        '
        Me.CheckBoxDay5.AutoSize = True
        Me.CheckBoxDay5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CheckBoxDay5.Location = New System.Drawing.Point(148, 48)
        Me.CheckBoxDay5.Name = "CheckBoxDay5"
        Me.CheckBoxDay5.Size = New System.Drawing.Size(75, 19)
        Me.CheckBoxDay5.TabIndex = 4
        Me.CheckBoxDay5.Text = "Mondays"
        Me.CheckBoxDay5.UseVisualStyleBackColor = True
        '
        'CheckBoxDay3
        '
        Me.CheckBoxDay3.AutoSize = True
        Me.CheckBoxDay3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CheckBoxDay3.Location = New System.Drawing.Point(274, 22)
        Me.CheckBoxDay3.Name = "CheckBoxDay3"
        Me.CheckBoxDay3.Size = New System.Drawing.Size(75, 19)
        Me.CheckBoxDay3.TabIndex = 2
        Me.CheckBoxDay3.Text = "Mondays"
        Me.CheckBoxDay3.UseVisualStyleBackColor = True
        '
        'CheckBoxDay2
        '
        Me.CheckBoxDay2.AutoSize = True
        Me.CheckBoxDay2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CheckBoxDay2.Location = New System.Drawing.Point(148, 22)
        Me.CheckBoxDay2.Name = "CheckBoxDay2"
        Me.CheckBoxDay2.Size = New System.Drawing.Size(75, 19)
        Me.CheckBoxDay2.TabIndex = 1
        Me.CheckBoxDay2.Text = "Mondays"
        Me.CheckBoxDay2.UseVisualStyleBackColor = True
        '
        'CheckBoxDay4
        '
        Me.CheckBoxDay4.AutoSize = True
        Me.CheckBoxDay4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CheckBoxDay4.Location = New System.Drawing.Point(22, 48)
        Me.CheckBoxDay4.Name = "CheckBoxDay4"
        Me.CheckBoxDay4.Size = New System.Drawing.Size(75, 19)
        Me.CheckBoxDay4.TabIndex = 3
        Me.CheckBoxDay4.Text = "Mondays"
        Me.CheckBoxDay4.UseVisualStyleBackColor = True
        '
        'CheckBoxDay1
        '
        Me.CheckBoxDay1.AutoSize = True
        Me.CheckBoxDay1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CheckBoxDay1.Location = New System.Drawing.Point(22, 22)
        Me.CheckBoxDay1.Name = "CheckBoxDay1"
        Me.CheckBoxDay1.Size = New System.Drawing.Size(75, 19)
        Me.CheckBoxDay1.TabIndex = 0
        Me.CheckBoxDay1.Text = "Mondays"
        Me.CheckBoxDay1.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnCancel.Location = New System.Drawing.Point(721, 557)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(41, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Start:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBoxAllDay)
        Me.GroupBox2.Controls.Add(Me.MaskedTextBoxTimeTo)
        Me.GroupBox2.Controls.Add(Me.MaskedTextBoxTimeFrom)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 424)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(388, 118)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Timings"
        '
        'CheckBoxAllDay
        '
        Me.CheckBoxAllDay.AutoSize = True
        Me.CheckBoxAllDay.Checked = True
        Me.CheckBoxAllDay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAllDay.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CheckBoxAllDay.Location = New System.Drawing.Point(22, 27)
        Me.CheckBoxAllDay.Name = "CheckBoxAllDay"
        Me.CheckBoxAllDay.Size = New System.Drawing.Size(62, 19)
        Me.CheckBoxAllDay.TabIndex = 0
        Me.CheckBoxAllDay.Text = "All day"
        Me.CheckBoxAllDay.UseVisualStyleBackColor = True
        '
        'MaskedTextBoxTimeTo
        '
        Me.MaskedTextBoxTimeTo.Enabled = False
        Me.MaskedTextBoxTimeTo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MaskedTextBoxTimeTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.MaskedTextBoxTimeTo.Location = New System.Drawing.Point(108, 83)
        Me.MaskedTextBoxTimeTo.Mask = "00:00"
        Me.MaskedTextBoxTimeTo.Name = "MaskedTextBoxTimeTo"
        Me.MaskedTextBoxTimeTo.Size = New System.Drawing.Size(40, 23)
        Me.MaskedTextBoxTimeTo.TabIndex = 4
        Me.MaskedTextBoxTimeTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBoxTimeTo.ValidatingType = GetType(Date)
        '
        'MaskedTextBoxTimeFrom
        '
        Me.MaskedTextBoxTimeFrom.Enabled = False
        Me.MaskedTextBoxTimeFrom.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MaskedTextBoxTimeFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.MaskedTextBoxTimeFrom.Location = New System.Drawing.Point(108, 53)
        Me.MaskedTextBoxTimeFrom.Mask = "00:00"
        Me.MaskedTextBoxTimeFrom.Name = "MaskedTextBoxTimeFrom"
        Me.MaskedTextBoxTimeFrom.Size = New System.Drawing.Size(40, 23)
        Me.MaskedTextBoxTimeFrom.TabIndex = 2
        Me.MaskedTextBoxTimeFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBoxTimeFrom.ValidatingType = GetType(Date)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(41, 87)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 15)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "End:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(19, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 15)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "End:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label4.Location = New System.Drawing.Point(19, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Start:"
        '
        'DateTimePickerDateTo
        '
        Me.DateTimePickerDateTo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.DateTimePickerDateTo.Location = New System.Drawing.Point(86, 52)
        Me.DateTimePickerDateTo.Name = "DateTimePickerDateTo"
        Me.DateTimePickerDateTo.Size = New System.Drawing.Size(236, 23)
        Me.DateTimePickerDateTo.TabIndex = 1
        '
        'DateTimePickerDateFrom
        '
        Me.DateTimePickerDateFrom.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.DateTimePickerDateFrom.Location = New System.Drawing.Point(86, 22)
        Me.DateTimePickerDateFrom.Name = "DateTimePickerDateFrom"
        Me.DateTimePickerDateFrom.Size = New System.Drawing.Size(236, 23)
        Me.DateTimePickerDateFrom.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(13, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 15)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "URL:"
        '
        'ComboBoxPlayer
        '
        Me.ComboBoxPlayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPlayer.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ComboBoxPlayer.FormattingEnabled = True
        Me.ComboBoxPlayer.Location = New System.Drawing.Point(103, 12)
        Me.ComboBoxPlayer.MaxDropDownItems = 20
        Me.ComboBoxPlayer.Name = "ComboBoxPlayer"
        Me.ComboBoxPlayer.Size = New System.Drawing.Size(301, 23)
        Me.ComboBoxPlayer.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnOK.Location = New System.Drawing.Point(627, 557)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 27)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblPorG
        '
        Me.lblPorG.AutoSize = True
        Me.lblPorG.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblPorG.Location = New System.Drawing.Point(13, 15)
        Me.lblPorG.Name = "lblPorG"
        Me.lblPorG.Size = New System.Drawing.Size(42, 15)
        Me.lblPorG.TabIndex = 26
        Me.lblPorG.Text = "Player:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.DateTimePickerDateTo)
        Me.GroupBox1.Controls.Add(Me.DateTimePickerDateFrom)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 331)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(388, 87)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Period"
        '
        'TextBoxMMSChannel
        '
        Me.TextBoxMMSChannel.Location = New System.Drawing.Point(103, 44)
        Me.TextBoxMMSChannel.Name = "TextBoxMMSChannel"
        Me.TextBoxMMSChannel.Size = New System.Drawing.Size(301, 22)
        Me.TextBoxMMSChannel.TabIndex = 1
        '
        'ComboBoxPriority
        '
        Me.ComboBoxPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPriority.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ComboBoxPriority.FormattingEnabled = True
        Me.ComboBoxPriority.Location = New System.Drawing.Point(103, 76)
        Me.ComboBoxPriority.Name = "ComboBoxPriority"
        Me.ComboBoxPriority.Size = New System.Drawing.Size(301, 23)
        Me.ComboBoxPriority.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(13, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 15)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Priority:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.wmMMS)
        Me.GroupBox5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.GroupBox5.Location = New System.Drawing.Point(420, 121)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(388, 297)
        Me.GroupBox5.TabIndex = 30
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Preview"
        '
        'wmMMS
        '
        Me.wmMMS.Enabled = True
        Me.wmMMS.Location = New System.Drawing.Point(22, 22)
        Me.wmMMS.Name = "wmMMS"
        Me.wmMMS.OcxState = CType(resources.GetObject("wmMMS.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmMMS.Size = New System.Drawing.Size(344, 263)
        Me.wmMMS.TabIndex = 30
        Me.wmMMS.TabStop = False
        '
        'MMSAssignment
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(826, 595)
        Me.Controls.Add(Me.ComboBoxPriority)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxMMSChannel)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBoxPlayer)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblPorG)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MMSAssignment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Assignment"
        CType(Me.NumericUpDownHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.NumericUpDownWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.wmMMS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NumericUpDownHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDownWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonManualSize As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFullScreen As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxDay7 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxDay6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDay5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDay3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDay2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDay4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDay1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxAllDay As System.Windows.Forms.CheckBox
    Friend WithEvents MaskedTextBoxTimeTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBoxTimeFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxPlayer As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblPorG As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxMMSChannel As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxPriority As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents wmMMS As AxWMPLib.AxWindowsMediaPlayer
End Class
