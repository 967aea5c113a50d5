Imports System.Data.OleDb

''' <summary>
''' Logging and text helpers used across the forms.
''' </summary>
Public Module modFunctions

    Public Sub LogDebug(ByVal s As String)
        Debug.WriteLine(Now & "  " & s)
    End Sub

    ''' <summary>
    ''' Logs the error held by a VB Err object (number, description and source).
    ''' </summary>
    Public Sub LogError(ByVal e As ErrObject)
        Trace.WriteLine(Now & "  Error " & e.Number & ": " & e.Description & " (" & e.Source & ")")
    End Sub

    ''' <summary>
    ''' Doubles the apostrophes, so that s can stand inside a '...' literal of a DataTable filter.
    ''' </summary>
    Public Function QuoteSafe(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function

    ''' <summary>
    ''' The ticker runs on one line: line breaks become spaces.
    ''' </summary>
    Public Function OneLineText(ByVal s As String) As String
        Return Replace(Replace(Replace(s, vbCrLf, " "), vbCr, " "), vbLf, " ")
    End Function

    ''' <summary>
    ''' The text a ticker in fixed mode shows: its own text.
    ''' </summary>
    Public Function GetFixedTickerText(ByVal text As String) As String
        Return If(text, "")
    End Function

    ''' <summary>
    ''' The text a ticker in database mode shows: the values of field dataField of every record of
    ''' the table or view dataObject, read through OLE DB, joined by recordSeparator. The object
    ''' is opened by name (TableDirect), as the ticker's DataFieldList does.
    ''' </summary>
    Public Function GetDatabaseTickerText(ByVal name As String, ByVal connectionString As String, ByVal dataObject As String, ByVal dataField As String, ByVal recordSeparator As String) As String
        Dim dt As New DataTable
        Using conn As New OleDbConnection(connectionString)
            Dim cmd As New OleDbCommand(dataObject, conn)
            cmd.CommandType = CommandType.TableDirect
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using

        Dim values As New List(Of String)
        For Each row As DataRow In dt.Rows
            values.Add(row(dataField).ToString)
        Next
        Return String.Join(recordSeparator, values)
    End Function

End Module
