' Stand-in for the database access library's connection object that TickerProperties.vb creates with
' CreateObject("ADODB.Connection"). There is no COM here; CreateObject finds this class by its ProgId.
' TickerProperties only hands it to DataLinks.PromptEdit and reads back its ConnectionString.
Imports System.Runtime.InteropServices

Namespace ADODB

    <ProgId("ADODB.Connection")>
    Public Class Connection
        Public Property ConnectionString As String = ""
    End Class

End Namespace
