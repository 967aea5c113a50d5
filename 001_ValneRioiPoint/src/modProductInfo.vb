''' <summary>
''' Product constants: names used in titles, message boxes, the registry and the config file name,
''' and the addresses behind the website, help and update links (all on this machine).
''' </summary>
Public Module modProductInfo

    Public Const ccProgramCompany As String = "ValneRio"
    Public Const ccProgramGroupName As String = "ValneRio iPoint"
    Public Const ccProgramName As String = "ValneRio iPoint Scheduler"

    Public Const ccOEMWebsiteURL As String = "http://localhost/"
    Public Const ccOEMWebsiteHelpURL As String = "http://localhost/help/"
    Public Const ccCheckForUpdatesURL As String = "http://localhost/updates/"

    Public Const ccLanguage As String = "EN"
    Public Const ccApplicationCode As String = "IP10ENT"

End Module
