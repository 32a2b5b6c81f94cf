''' <summary>
''' Debug levels numbered 0, 5, 10 and 1000, plus indentation steps.
''' </summary>
Public Enum DebugMode
    Off = 0
    Normal = 5
    Maximum = 10
    AdHocDisable = 1000
End Enum
Friend Enum DebugIndent
    None
    Indent
    Outdent
    ResetIndent
End Enum
