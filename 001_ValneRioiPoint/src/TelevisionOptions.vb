Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design

Public Class TelevisionOptions
    ''' <summary>
    ''' These fields are Shared, so every TelevisionOptions instance reads and writes the same
    ''' minimum, maximum and channel list.
    ''' </summary>
    Public Shared _MinimumChannel As Int16
    Public Shared _MaximumChannel As Int16
    Public Shared _Channels As Collection


    ''' <summary>
    ''' Minimum channel number that can be used.
    ''' Provides editing for the MinimumChannel value.
    ''' </summary>
    <Category("Channel information"), _
    Browsable(True), [ReadOnly](False), _
    DisplayName("Minimum channel"), Bindable(False), _
    DefaultValue(""), DesignOnly(False), _
    Description("Minimum channel number that can be used.")> _
    Property MinimumChannel() As Int16
        Get
            Return _MinimumChannel
        End Get
        Set(ByVal value As Int16)
            _MinimumChannel = value
        End Set
    End Property

    ''' <summary>
    ''' Provides editing to MaximumChannel.
    ''' </summary>
    <Category("Channel information"), _
    Browsable(True), [ReadOnly](False), _
    DisplayName("Maximum channel"), Bindable(False), _
    DefaultValue(""), DesignOnly(False), _
    Description("Maximum channel number that can be used.")> _
    Property MaximumChannel() As Int16
        Get
            Return _MaximumChannel
        End Get
        Set(ByVal value As Int16)
            _MaximumChannel = value
        End Set
    End Property

    ''' <summary>
    ''' Provides editing function to the channels value. The label differs from the category name,
    ''' because a property grid that keys its rows by label drops a row labelled like its category.
    ''' </summary>
    <Editor(GetType(ChannelsEditor), GetType(UITypeEditor)), _
    Category("Channels"), DisplayName("Channel names"), _
    Browsable(True), [ReadOnly](False), _
    Bindable(False), DefaultValue(""), DesignOnly(False), _
    Description("Give names to your channel numbers.")> _
    Property Channels() As Collection
        Get
            Return _Channels
        End Get
        Set(ByVal value As Collection)
            _Channels = value
        End Set
    End Property

    ''' <summary>
    ''' Attached to Channels through the Editor attribute so the grid opens ChannelEditor for that
    ''' property.
    ''' </summary>
    Friend Class ChannelsEditor
        Inherits UITypeEditor

        Public Overloads Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            ' Modal makes the property grid show an ellipsis button that calls EditValue.
            Return System.Drawing.Design.UITypeEditorEditStyle.Modal
        End Function

        Overloads Overrides Function EditValue( _
            ByVal context As System.ComponentModel.ITypeDescriptorContext, _
            ByVal provider As System.IServiceProvider, ByVal value As Object _
        ) As Object

            ' try to get the edit service
            Dim WindowsFormsEditorService As IWindowsFormsEditorService = _
                DirectCast(provider.GetService( _
                    GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            ' if no service is found return nothing
            If WindowsFormsEditorService Is Nothing Then Return Nothing

            ' Cast value back to the type of the objects in the collection
            Dim items As Collection = Nothing
            If (Not value Is Nothing) Then items = CType(value, Collection)

            ' Create an instance of the channel editor
            Dim editor As New ChannelEditor()

            ' The editor is filled from the shared fields rather than from the value passed in, so
            ' it opens with the current range and list.
            editor.MinimumChannel = _MinimumChannel
            editor.MaximumChannel = _MaximumChannel
            editor.Channels = _Channels

            ' Show the editor
            If (WindowsFormsEditorService.ShowDialog(editor) = DialogResult.OK) Then
                ' Only an OK result replaces the value. Cancel or any other result returns the
                ' incoming value unchanged, so the grid keeps the old list.
                value = editor.Channels
            End If
            editor.Dispose()

            Return value

        End Function
    End Class

End Class
