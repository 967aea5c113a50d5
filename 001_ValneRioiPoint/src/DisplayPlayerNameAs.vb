''' <summary>
''' How players and groups are named in the trees (My.Settings.DisplayPlayerNameAs); the values
''' are the cases of frmMain.GetDisplayName.
''' </summary>
Public Enum DisplayPlayerNameAs
    ComputerName = 0
    ComputerDescription = 1
    ComputerNameAndDescription = 2
    DescriptionAndComputerName = 3
End Enum
