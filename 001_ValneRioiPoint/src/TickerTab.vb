''' <summary>
''' Hosts one server ticker as an editable tab. Assigning Ticker wraps it in a TickerProperties
''' object for the main form's property grid and builds a TickerDetails preview inside the tab. Each
''' Changed event from that wrapper marks the tab modified and redraws the preview. Save reads
''' Ticker back, which first copies every edited value into the ticker object, and then sends it to
''' the server. The Modified flag drives the title star and, together with Enter and Leave, the
''' enabled state of the main form's save and close commands. ParentObject must be assigned before
''' Ticker, because the setter hands it to the new details control.
''' </summary>
Public Class TickerTab
    Inherits TabPage

    Public Server As IPoint.Server
    Public ParentObject As frmMain
    Private _Ticker As IPoint.Server.Ticker
    Private WithEvents _details As TickerDetails
    Private WithEvents _properties As TickerProperties

    Friend WithEvents TickerDetails1 As IPoint.TickerDetails

    Public Property Ticker() As IPoint.Server.Ticker
        Get
            ' Reading Ticker writes every field from the property wrapper back into the stored
            ' object, so the object given to the setter is itself changed and the same reference
            ' is returned.
            _Ticker.Name = _properties.Name
            _Ticker.Description = _properties.Description
            _Ticker.Mode = _properties.Mode
            _Ticker.Text = _properties.Text.Value
            _Ticker.BackColor = _properties.BackColor
            _Ticker.FontColor = _properties.FontColor
            _Ticker.Font = _properties.Font
            _Ticker.Location = _properties.Location
            _Ticker.Size = _properties.Size
            _Ticker.Speed = _properties.Speed
            _Ticker.Direction = _properties.Direction
            _Ticker.Database = _properties.Database
            _Ticker.DataObject = _properties.DataObject
            _Ticker.DataField = _properties.DataField
            _Ticker.RecordSeparator = _properties.RecordSeparator
            _Ticker.RefreshRate = _properties.RefreshRate
            Return _Ticker
        End Get
        Set(ByVal value As IPoint.Server.Ticker)
            _Ticker = value
            Me.Text = "Ticker " & value.Name
            ' A fresh wrapper replaces the old one; because _properties is declared WithEvents,
            ' the Changed handler follows the new wrapper.
            _properties = New TickerProperties(_Ticker)
            ' The previous preview control is disposed before a new one is made, so switching
            ' tickers does not stack preview controls in the tab.
            If _details IsNot Nothing Then _details.Dispose()
            _details = New TickerDetails
            _details.Left = 0
            _details.Top = 0
            _details.Anchor = AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right Or AnchorStyles.Top
            ' ParentObject is copied at this moment, so assigning ParentObject later does not
            ' reach the details control.
            _details.ParentObject = ParentObject
            _details.Ticker = value

            Me.Controls.Add(_details)
            ' The backing field is reset directly rather than through Modified, so loading a
            ' ticker shows no warning dialog and leaves the save buttons alone.
            _isModified = False
        End Set

    End Property

    ''' <summary>
    ''' Pointing the main form's property grid at the wrapper is what makes the ticker editable;
    ''' each edit there raises Changed.
    ''' </summary>
    Public Sub ShowProperties()
        ParentObject.PropertyGrid1.SelectedObject = _properties

    End Sub

    ''' <summary>
    ''' Every edit both flags the tab and rebuilds the preview, so the preview follows the grid at
    ''' once.
    ''' </summary>
    Private Sub _properties_Changed() Handles _properties.Changed
        Modified = True
        GetPreview()
    End Sub

    Private _isModified As Boolean = False
    ''' <summary>
    ''' Per-tab guard so the warning dialog appears at most once for this tab.
    ''' </summary>
    Private _ModifiedWarningShown As Boolean = False
    Public Property Modified As Boolean
        Get
            Return _isModified
        End Get
        Set(value As Boolean)
            _isModified = value
            If Not _isModified Then
                Me.Text = "Ticker " & _Ticker.Name
            Else
                Me.Text = "Ticker " & _Ticker.Name & " *"
                ' The dialog is shown only when this tab has not shown it yet and the user has not
                ' opted out; the guard is set before ShowDialog blocks.
                If Not _ModifiedWarningShown And _ShowWarningTickerModified Then
                    Dim f As New frmWarningTickerModified
                    _ModifiedWarningShown = True
                    f.ShowDialog()
                    ' Ticking the checkbox clears a flag held outside this class, which suppresses
                    ' the dialog for every later tab too.
                    If f.chbDoNotShow.Checked Then _ShowWarningTickerModified = False
                    f.Dispose()
                End If
            End If
            ' QATBSave always mirrors DropDownCommandSave, so both save commands are enabled
            ' exactly when this tab has unsaved changes.
            ParentObject.DropDownCommandSave.Enabled = _isModified
            ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
        End Set
    End Property

    Private Sub InitializeComponent()
        Me.TickerDetails1 = New ValneRio.iPoint.TickerDetails()
        Me.SuspendLayout()
        '
        'TickerDetails1
        '
        Me.TickerDetails1.Location = New System.Drawing.Point(0, 0)
        Me.TickerDetails1.Name = "TickerDetails1"
        Me.TickerDetails1.Size = New System.Drawing.Size(150, 150)
        Me.TickerDetails1.TabIndex = 0
        '
        'TickerTab
        '
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Reading Ticker pushes the grid edits into the ticker before EditTicker sends it with the
    ''' client id; if the call throws, the message is shown and Modified stays True so the user can
    ''' try again.
    ''' </summary>
    Public Sub Save()
        Try
            Server.EditTicker(_clientid, Ticker)
            Modified = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' Only the focused tab decides whether Save is enabled, restored here from this tab's own
    ''' flag.
    ''' </summary>
    Private Sub TickerTab_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Enter
        ParentObject.DropDownCommandSave.Enabled = _isModified
        ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
        ParentObject.DropDownCommandClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Save and close stay disabled until another tab's Enter handler sets them again.
    ''' </summary>
    Private Sub TickerTab_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Leave
        ParentObject.DropDownCommandSave.Enabled = False
        ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
        ParentObject.DropDownCommandClose.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds the preview from the current wrapper values: sets the text by mode, copies speed,
    ''' size, font and colours, stops the animation, fits the tab height to the ticker control and
    ''' the control width to the tab, then restarts it.
    ''' </summary>
    Public Sub GetPreview()

        ' Any statement that raises an error is skipped and the next one runs, so a failed text
        ' lookup still leaves the other settings applied.
        On Error Resume Next
        With _details.UcfTicker1
            ' For a mode other than Fixed or Database the preview keeps its previous text.
            Select Case _properties.Mode
                Case Server.TickerDisplayMode.Fixed
                    .TickerText = GetFixedTickerText(_properties.Text.Value)
                Case Server.TickerDisplayMode.Database
                    .TickerText = GetDatabaseTickerText(_properties.Name, _properties.Database, _properties.DataObject, _properties.DataField, _properties.RecordSeparator)
            End Select

            .Speed = _properties.Speed
            .FontSize = _properties.Size
            .FontFamily = _properties.Font
            .Background = _properties.BackColor
            .ForeGround = _properties.FontColor
            .TickerDirection = _properties.Direction
            ' Animate(False) only queues a hidden relayout on the WPF dispatcher, and
            ' Animate(True) starts a short timer, so the actual redraw happens after this method
            ' returns.
            .Animate(False)
            Me.Height = .Height
            Me.Top = 0
            .Width = Me.Width
            .Animate(True)

        End With

    End Sub

    Private components As System.ComponentModel.IContainer


End Class


''' <summary>
''' Same ticker editing tab without a preview control: grid edits only set Modified, while Save,
''' Enter and Leave handle the server update and the main form's commands as in TickerTab.
''' </summary>
Public Class TickerTabNoPreview
    Inherits TabPage

    Public Server As IPoint.Server
    Public ParentObject As frmMain
    Private _Ticker As IPoint.Server.Ticker
    Private WithEvents _properties As TickerProperties

    Public Property Ticker() As IPoint.Server.Ticker
        Get
            ' As in TickerTab, reading this property overwrites the stored ticker's fields with
            ' the grid values and returns that same object.
            _Ticker.Name = _properties.Name
            _Ticker.Description = _properties.Description
            _Ticker.Mode = _properties.Mode
            _Ticker.Text = _properties.Text.Value
            _Ticker.BackColor = _properties.BackColor
            _Ticker.FontColor = _properties.FontColor
            _Ticker.Font = _properties.Font
            _Ticker.Location = _properties.Location
            _Ticker.Size = _properties.Size
            _Ticker.Speed = _properties.Speed
            _Ticker.Direction = _properties.Direction
            _Ticker.Database = _properties.Database
            _Ticker.DataObject = _properties.DataObject
            _Ticker.DataField = _properties.DataField
            _Ticker.RecordSeparator = _properties.RecordSeparator
            _Ticker.RefreshRate = _properties.RefreshRate
            Return _Ticker
        End Get
        Set(ByVal value As IPoint.Server.Ticker)
            _Ticker = value
            Me.Text = "Ticker " & value.Name
            _properties = New TickerProperties(_Ticker)
            ' Set directly so assigning a ticker leaves the title without a star and shows no
            ' warning.
            _isModified = False
        End Set

    End Property

    Public Sub ShowProperties()
        ParentObject.PropertyGrid1.SelectedObject = _properties
    End Sub

    Private Sub _properties_Changed() Handles _properties.Changed
        Modified = True
    End Sub

    Private _isModified As Boolean = False
    Private _ModifiedWarningShown As Boolean = False
    Public Property Modified As Boolean
        Get
            Return _isModified
        End Get
        Set(value As Boolean)
            _isModified = value
            If Not _isModified Then
                Me.Text = "Ticker " & _Ticker.Name
            Else
                Me.Text = "Ticker " & _Ticker.Name & " *"
                ' The warning appears at most once for this tab, and ticking its checkbox turns it
                ' off for every tab of either kind.
                If Not _ModifiedWarningShown And _ShowWarningTickerModified Then
                    Dim f As New frmWarningTickerModified
                    _ModifiedWarningShown = True
                    f.ShowDialog()
                    If f.chbDoNotShow.Checked Then _ShowWarningTickerModified = False
                    f.Dispose()
                End If
            End If
            ParentObject.DropDownCommandSave.Enabled = _isModified
            ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
        End Set
    End Property

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'TickerTabNoPreview
        '

        Me.ResumeLayout(False)

    End Sub

    Public Sub Save()
        Try
            ' A failure leaves Modified True and reports the exception text in a message box.
            Server.EditTicker(_clientid, Ticker)
            Modified = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, ccProgramName)
        End Try
    End Sub

    Private Sub TickerTabNoPreview_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Enter
        ParentObject.DropDownCommandSave.Enabled = _isModified
        ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
        ParentObject.DropDownCommandClose.Enabled = True
    End Sub

    Private Sub TickerTabNoPreview_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Leave
        ParentObject.DropDownCommandSave.Enabled = False
        ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
        ParentObject.DropDownCommandClose.Enabled = False
    End Sub

    Private components As System.ComponentModel.IContainer

End Class
