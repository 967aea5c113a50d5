' Stand-in for the office suite's shared core interop (the Microsoft.Office.Core namespace that 002's
' clsPowerPointSpecific.vb imports): only the tri-state enum it uses.
Namespace Microsoft.Office.Core

    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
    End Enum

End Namespace
