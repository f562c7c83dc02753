' Holds selectors for a process-information class and a PEB_OFFSET field choice.
Namespace Helpers
Public Enum PROCESSINFOCLASS
    ProcessBasicInformation = 0
    ProcessWow64Information = 26
End Enum

<Flags>
Public Enum PEB_OFFSET
    CurrentDirectory = 0
    CommandLine = 1
End Enum
End Namespace
