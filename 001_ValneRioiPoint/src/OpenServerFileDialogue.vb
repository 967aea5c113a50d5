' Lets the user browse folders and files on a server through a tree and pick one, filling the tree
' lazily from Server.FolderInfo calls tied to SessionID. Each node's key holds its kind and full
' path as "FOLDER path" or "FILE path", while its text shows only the name, so every routine tells
' what a node is from that prefix. The public GetFolderInfo adds the home-folder root and lists
' it, a double-click lists a node on demand, and SelectedFileName or SelectedFolder strip the
' prefix back off. Filter should be set before files are listed, since it builds the extension
' table the listing reads.
Imports System.IO

Public Class OpenServerFileDialogue

    Public SessionID As Guid
    Public Server As Server
    Private _filter As String
    ''' <summary>
    ''' Upper-case extensions without the dot, each stored as both key and value; built by the
    ''' Filter setter and read when files are listed.
    ''' </summary>
    Private _SupportedExtensions As Hashtable
    Private _IncludeFiles As Boolean

    ''' <summary>
    ''' When False, only folders are added to the tree and Filter is not consulted.
    ''' </summary>
    Public Property IncludeFiles() As Boolean
        Get
            Return _IncludeFiles
        End Get
        Set(ByVal value As Boolean)
            _IncludeFiles = value
        End Set
    End Property


    Public Sub GetFolderInfo()
        Dim root As String = ""
        ' An unset or empty setting falls back to C:\; the path goes into the node key with the
        ' FOLDER prefix and into the text without it.
        root = Server.GetSetting(Me.SessionID, "Server Home Folder")
        If root Is Nothing Then
            root = ""
        End If
        If root = "" Then
            root = "FOLDER C:\"
        Else
            root = "FOLDER " & root
        End If

        Me.TreeView1.Nodes.Add(root, root.Substring(Len("FOLDER "), root.Length - Len("FOLDER ")))
        ' The root is taken as the first node and listed at once, so a key of "FOLDER C:\" shows
        ' as "C:\" with its subfolders below.
        Me.GetFolderInfo(root, TreeView1.Nodes(0))

    End Sub

    Public Property Filter() As String
        Get
            Return _filter
        End Get
        Set(ByVal value As String)
            _filter = value
            _SupportedExtensions = New Hashtable
            'patterns are given in the format for the OpenFileDialog and SaveFileDialog filters
            'this string is of the form 
            'description|filter1;filter2|description|filter1;filter2| etc
            'we are going to extract the filters of the first entry and store them in all caps in a hashtable
            Dim c() As String = Split(Split(_filter, "|")(1), ";")
            ' Index 1 of the "|" split is the pattern list of the first entry, so the filter needs
            ' at least one "|"; for example "Docs|*.doc;*.DOC;*.txt" gives DOC and TXT, with the
            ' repeated DOC dropped.
            For Each s As String In c
                'if it looks like this *.doc, trim the star dot off the front
                If s.StartsWith("*.") Then s = s.Substring(Len("*."), s.Length - Len("*."))
                'make it upper
                s = s.ToUpper
                'add it to our hashtable, but only once
                If Not _SupportedExtensions.Contains(s) Then _
                        _SupportedExtensions.Add(s, s)
            Next
            'at this point we have a list of extensions in the _SupportedExtensions hashtable
        End Set
    End Property

    Private Sub GetFolderInfo(ByVal StartFolder As String, ByVal CurrentNode As TreeNode)

        Try

            Me.Cursor = Cursors.WaitCursor
            Dim s As String = CurrentNode.Name
            ' Only folder nodes are listed; a file node passes through unchanged, which is how a
            ' double-click on a file leaves it with no children.
            If s.StartsWith("FOLDER ") Then
                s = s.Substring(Len("FOLDER "), s.Length - Len("FOLDER "))
                ' The bare folder path goes to the server with the session, and the result
                ' supplies both the subfolders and the files.
                Dim d As IODirectoryInfo = Server.FolderInfo(SessionID, s, False)
                With CurrentNode.Nodes
                    'get folders
                    For Each dn As IODirectoryInfo In d.GetDirectories()
                        'then add the folder 
                        Dim u As String = StartFolder 'Add this folder name to the startfolder

                        ' StartFolder is a node key, so it normally already has the prefix; a
                        ' separator is added only when missing, so "FOLDER C:\" with Docs gives
                        ' "FOLDER C:\Docs", and that with Sub gives "FOLDER C:\Docs\Sub".
                        If u.StartsWith("FOLDER ") Then
                            If StartFolder.EndsWith("\") Then
                                u = StartFolder & Path.GetFileName(dn.Name)
                            Else
                                u = StartFolder & "\" & Path.GetFileName(dn.Name)
                            End If

                        Else
                            u = "FOLDER " & StartFolder & "\" & Path.GetFileName(dn.Name)
                        End If

                        ' Folders show in square brackets and get no children until they are
                        ' listed themselves.
                        .Add(u, "[" & Path.GetFileName(dn.Name) & "]")
                    Next
                    If IncludeFiles = True Then
                        'get the files
                        For Each dn As IOFileInfo In d.GetFiles
                            ' The extension is compared without its dot and in upper case,
                            ' matching how Filter stores it, so "report.Doc" matches a *.doc
                            ' pattern.
                            Dim e As String = System.IO.Path.GetExtension(dn.Name)
                            If e.StartsWith(".") Then _
                                e = e.Substring(Len("."), e.Length - Len("."))
                            If (e IsNot Nothing) AndAlso _
                              (_SupportedExtensions.Contains(e.ToUpper)) Then
                                Dim u As String

                                ' File keys are built from the bare folder path s rather than
                                ' StartFolder, so they carry FILE instead of FOLDER.
                                If s.EndsWith("\") Then
                                    u = "FILE " & s & dn.Name
                                Else
                                    u = "FILE " & s & "\" & dn.Name
                                End If

                                .Add(u, Path.GetFileName(dn.Name))

                            End If
                        Next
                    End If
                    CurrentNode.Expand()
                End With
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception

            ' The cursor is reset on both paths; on failure the message is shown and the node
            ' keeps any children added before the error.
            Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public ReadOnly Property SelectedFileName() As String
        Get
            Dim r As String = Nothing
            ' Gives the full path of the selected file without its prefix, or Nothing when there
            ' is no selection or a folder is selected.
            If Me.TreeView1.SelectedNode IsNot Nothing Then
                r = Me.TreeView1.SelectedNode.Name
                If r.StartsWith("FILE ") Then
                    r = r.Substring(Len("FILE "), r.Length - Len("FILE "))
                Else
                    r = Nothing
                End If
            End If
            Return r
        End Get
    End Property

    Public ReadOnly Property SelectedFolder() As String
        Get
            Dim r As String = Nothing
            If Me.TreeView1.SelectedNode IsNot Nothing Then
                r = Me.TreeView1.SelectedNode.Name
                ' Same as SelectedFileName but for folder nodes, so at most one of the two
                ' properties is non-Nothing at a time.
                If r.StartsWith("FOLDER ") Then
                    r = r.Substring(Len("FOLDER "), r.Length - Len("FOLDER "))
                Else
                    r = Nothing
                End If
            End If
            Return r
        End Get
    End Property

    ''' <summary>
    ''' ShowDialog ends by destroying the handles, and Mono's tree then forgets its selected node;
    ''' selecting it again once the handle is gone keeps it for SelectedFileName and SelectedFolder.
    ''' </summary>
    Protected Overrides Sub DestroyHandle()
        Dim node As TreeNode = TreeView1.SelectedNode
        MyBase.DestroyHandle()
        TreeView1.SelectedNode = node
    End Sub

    Private Sub TreeView1_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        ' Only nodes with no children yet are listed, so a second double-click does not add the
        ' same entries twice.
        If e.Node.Nodes.Count = 0 Then
            Me.GetFolderInfo(e.Node.Name, e.Node)
            ' Still childless after listing means a file or an empty folder; only a selected file
            ' closes the dialog with OK.
            If e.Node.Nodes.Count = 0 Then
                If Me.SelectedFileName IsNot Nothing Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If
        End If
    End Sub

End Class
