<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnection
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
        Me.lblComputerName = New System.Windows.Forms.Label()
        Me.TextBoxComputerName = New System.Windows.Forms.TextBox()
        Me.lblPortNumber = New System.Windows.Forms.Label()
        Me.NumericUpDownPortNumber = New System.Windows.Forms.NumericUpDown()
        Me.lblAuthenticationString = New System.Windows.Forms.Label()
        Me.TextBoxAuthenticationString = New System.Windows.Forms.TextBox()
        Me.CheckBoxActiveConnection = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.NumericUpDownPortNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblComputerName
        '
        Me.lblComputerName.AutoSize = True
        Me.lblComputerName.Location = New System.Drawing.Point(12, 17)
        Me.lblComputerName.Name = "lblComputerName"
        Me.lblComputerName.Size = New System.Drawing.Size(42, 15)
        Me.lblComputerName.TabIndex = 0
        Me.lblComputerName.Text = "Server:"
        '
        'TextBoxComputerName
        '
        Me.TextBoxComputerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxComputerName.Location = New System.Drawing.Point(150, 14)
        Me.TextBoxComputerName.Name = "TextBoxComputerName"
        Me.TextBoxComputerName.Size = New System.Drawing.Size(222, 23)
        Me.TextBoxComputerName.TabIndex = 1
        '
        'lblPortNumber
        '
        Me.lblPortNumber.AutoSize = True
        Me.lblPortNumber.Location = New System.Drawing.Point(12, 46)
        Me.lblPortNumber.Name = "lblPortNumber"
        Me.lblPortNumber.Size = New System.Drawing.Size(32, 15)
        Me.lblPortNumber.TabIndex = 2
        Me.lblPortNumber.Text = "Port:"
        '
        'NumericUpDownPortNumber
        '
        Me.NumericUpDownPortNumber.Location = New System.Drawing.Point(150, 43)
        Me.NumericUpDownPortNumber.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDownPortNumber.Name = "NumericUpDownPortNumber"
        Me.NumericUpDownPortNumber.Size = New System.Drawing.Size(90, 23)
        Me.NumericUpDownPortNumber.TabIndex = 3
        '
        'lblAuthenticationString
        '
        Me.lblAuthenticationString.AutoSize = True
        Me.lblAuthenticationString.Location = New System.Drawing.Point(12, 75)
        Me.lblAuthenticationString.Name = "lblAuthenticationString"
        Me.lblAuthenticationString.Size = New System.Drawing.Size(122, 15)
        Me.lblAuthenticationString.TabIndex = 4
        Me.lblAuthenticationString.Text = "Authentication string:"
        '
        'TextBoxAuthenticationString
        '
        Me.TextBoxAuthenticationString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxAuthenticationString.Location = New System.Drawing.Point(150, 72)
        Me.TextBoxAuthenticationString.Name = "TextBoxAuthenticationString"
        Me.TextBoxAuthenticationString.Size = New System.Drawing.Size(222, 23)
        Me.TextBoxAuthenticationString.TabIndex = 5
        Me.TextBoxAuthenticationString.UseSystemPasswordChar = True
        '
        'CheckBoxActiveConnection
        '
        Me.CheckBoxActiveConnection.AutoSize = True
        Me.CheckBoxActiveConnection.Location = New System.Drawing.Point(150, 103)
        Me.CheckBoxActiveConnection.Name = "CheckBoxActiveConnection"
        Me.CheckBoxActiveConnection.Size = New System.Drawing.Size(122, 19)
        Me.CheckBoxActiveConnection.TabIndex = 6
        Me.CheckBoxActiveConnection.Text = "Active connection"
        Me.CheckBoxActiveConnection.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(192, 138)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 27)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(285, 138)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmConnection
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(384, 177)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.CheckBoxActiveConnection)
        Me.Controls.Add(Me.TextBoxAuthenticationString)
        Me.Controls.Add(Me.lblAuthenticationString)
        Me.Controls.Add(Me.NumericUpDownPortNumber)
        Me.Controls.Add(Me.lblPortNumber)
        Me.Controls.Add(Me.TextBoxComputerName)
        Me.Controls.Add(Me.lblComputerName)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnection"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Server connection"
        CType(Me.NumericUpDownPortNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblComputerName As System.Windows.Forms.Label
    Friend WithEvents TextBoxComputerName As System.Windows.Forms.TextBox
    Friend WithEvents lblPortNumber As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownPortNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAuthenticationString As System.Windows.Forms.Label
    Friend WithEvents TextBoxAuthenticationString As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxActiveConnection As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
