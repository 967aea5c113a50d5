<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TickerDetails
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.UcfTicker1 = New ValneRio.iPoint.ucfTicker()
        Me.SuspendLayout()
        '
        'UcfTicker1
        '
        Me.UcfTicker1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcfTicker1.Location = New System.Drawing.Point(0, 0)
        Me.UcfTicker1.Margin = New System.Windows.Forms.Padding(0)
        Me.UcfTicker1.Name = "UcfTicker1"
        Me.UcfTicker1.Size = New System.Drawing.Size(200, 21)
        Me.UcfTicker1.TabIndex = 0
        '
        'TickerDetails
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.UcfTicker1)
        Me.Name = "TickerDetails"
        ' The size of a new TabPage, not scaled: TickerTab anchors this control to all four sides
        ' of its new page, so it keeps filling the page as the page is sized.
        Me.Size = New System.Drawing.Size(200, 100)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UcfTicker1 As ValneRio.iPoint.ucfTicker
End Class
