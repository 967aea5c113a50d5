Public Class MappedDriveEditor

    Public Property MappedDrives() As Microsoft.VisualBasic.Collection

    Public Property Changed As Boolean

    Private WithEvents props As New MappedDriveProperties       'Vul deze nadatr de vorige toewijzing gebeurd is, anders krijg je een reference in de vorige toewijzing naar de property grid; die bestaat op dat ogenblik echter niet !

    Private Sub MappedDriveEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Vul listbox met mogelijke drives:
        For a As Integer = 67 To 90 '67="C",90="Z"
            ListBoxItems.Items.Add(Chr(a) & ":\")
        Next a

    End Sub

    Private Sub ListBoxItems_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxItems.SelectedValueChanged
        'Kijk of deze drive eventueel reeds mapped drive toegewezen heeft:
        If ListBoxItems.SelectedItem IsNot Nothing Then
            Dim strDrive As String = ListBoxItems.SelectedItem
            strDrive = strDrive.Substring(0, 1)
            ' Set Drive before Folder, because the Folder setter reads Drive's first character and
            ' fails while Drive is Nothing.
            props.Drive = ListBoxItems.SelectedItem
            ' Keys are the bare letter, "C" from "C:\", and the caller must assign MappedDrives
            ' before any drive is selected.
            If _MappedDrives.Contains(strDrive) Then
                props.Folder = CStr(_MappedDrives.Item(strDrive))
            Else
                props.Folder = ""
            End If
            PropertyGrid1.SelectedObject = props
        End If
    End Sub

    Private Sub props_Changed(ByVal drive As String, ByVal folder As String) Handles props.Changed
        If _MappedDrives.Contains(drive) Then
            ' Add throws on an existing key, so the old entry is removed first, which moves the
            ' drive to the end.
            _MappedDrives.Remove(drive)
        End If
        _MappedDrives.Add(folder, drive)
    End Sub
End Class
