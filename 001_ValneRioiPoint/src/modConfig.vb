''' <summary>
''' The client's config file: an XML file of the form
''' &lt;configuration&gt;&lt;setting key="ServerComputerName" value="localhost" /&gt;...&lt;/configuration&gt;
''' </summary>
Public Module modConfig

    ''' <summary>
    ''' Returns the value stored under key, or Nothing when the file or the key is absent.
    ''' </summary>
    Public Function GetConfigFileSetting(ByVal file As String, ByVal key As String) As String
        If Not IO.File.Exists(file) Then Return Nothing

        For Each setting As XElement In XDocument.Load(file).Root.<setting>
            If setting.@key = key Then Return setting.@value
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Stores value under key and creates the file and its folder when absent. Nothing removes
    ''' the value.
    ''' </summary>
    Public Sub SaveConfigFileSetting(ByVal file As String, ByVal key As String, ByVal value As String)
        Dim doc As XDocument
        If IO.File.Exists(file) Then
            doc = XDocument.Load(file)
        Else
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(file)))
            doc = New XDocument(<configuration/>)
        End If

        Dim found As XElement = Nothing
        For Each setting As XElement In doc.Root.<setting>
            If setting.@key = key Then found = setting : Exit For
        Next
        If found Is Nothing Then
            found = <setting key=<%= key %>/>
            doc.Root.Add(found)
        End If
        found.@value = value

        doc.Save(file)
    End Sub

End Module
