' Stand-in for the data link service component that TickerProperties.vb creates with
' CreateObject("DataLinks"). There is no COM here; CreateObject finds this class by its ProgId.
' PromptEdit lets the user edit a connection's connection string in a small dialog.
Imports System.Runtime.InteropServices

Namespace MSDASC

    <ProgId("DataLinks")>
    Public Class DataLinks

        ''' <summary>
        ''' Shows the connection string of the connection in a dialog. On OK the edited text goes back
        ''' into the connection and the result is True; on Cancel the connection is left as it was.
        ''' </summary>
        Public Function PromptEdit(ByVal connection As ADODB.Connection) As Boolean
            Using dlg As New DataLinkDialog
                dlg.txtConnectionString.Text = connection.ConnectionString
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                connection.ConnectionString = dlg.txtConnectionString.Text
                Return True
            End Using
        End Function
    End Class

    ''' <summary>The data link dialog: the connection string in a text box, with OK and Cancel.</summary>
    Friend Class DataLinkDialog
        Inherits Form

        Friend ReadOnly txtConnectionString As New TextBox
        Private ReadOnly btnOK As New Button
        Private ReadOnly btnCancel As New Button

        Public Sub New()
            Dim lbl As New Label With {.Text = "Connection string:", .Location = New Point(12, 12), .AutoSize = True}
            txtConnectionString.Location = New Point(12, 32)
            txtConnectionString.Size = New Size(460, 20)
            txtConnectionString.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            btnOK.Text = "OK"
            btnOK.DialogResult = DialogResult.OK
            btnOK.Location = New Point(316, 66)
            btnCancel.Text = "Cancel"
            btnCancel.DialogResult = DialogResult.Cancel
            btnCancel.Location = New Point(397, 66)
            Text = "Data Link Properties"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(484, 101)
            Controls.AddRange(New Control() {lbl, txtConnectionString, btnOK, btnCancel})
            AcceptButton = btnOK
            CancelButton = btnCancel
        End Sub
    End Class

End Namespace
