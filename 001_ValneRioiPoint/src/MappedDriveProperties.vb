''' <summary>
''' Holds one drive letter and its shared folder for editing in a property grid, where Drive is
''' read-only and Folder can be edited. Every assignment to Folder raises Changed with the drive
''' letter and the new folder, even if the value is the same. Drive must be set to a non-empty
''' string before Folder is assigned, because the Folder setter reads its first character.
''' </summary>
Public Class MappedDriveProperties
    Private _Drive As String
    <Global.System.ComponentModel.Category("Mapped network drive"), _
    Global.System.ComponentModel.Description("Drive letter."), _
    Global.System.ComponentModel.Browsable(True), _
    Global.System.ComponentModel.ReadOnly(True), _
    Global.System.ComponentModel.Bindable(False), _
    Global.System.ComponentModel.DesignOnly(False), _
    Global.System.ComponentModel.DefaultValueAttribute("")> _
    Public Property Drive() As String
        Get
            Return _Drive
        End Get
        Set(ByVal value As String)
            _Drive = value
        End Set
    End Property

    Private _Folder As String
    <Global.System.ComponentModel.Category("Mapped network drive"), _
    Global.System.ComponentModel.Description("Shared network folder."), _
    Global.System.ComponentModel.Browsable(True), _
    Global.System.ComponentModel.ReadOnly(False), _
    Global.System.ComponentModel.Bindable(False), _
    Global.System.ComponentModel.DesignOnly(False), _
    Global.System.ComponentModel.DefaultValueAttribute("")> _
    Public Property Folder() As String
        Get
            Return _Folder
        End Get
        Set(ByVal value As String)
            _Folder = value
            ' Substring(0, 1) keeps only the letter, so a Drive of "D:\" is reported as "D".
            RaiseEvent Changed(_Drive.Substring(0, 1), value)
        End Set
    End Property

    Event Changed(ByVal drive As String, ByVal folder As String)

End Class
