''' <summary>
''' Values shared by the forms.
''' </summary>
Module GlobalValue
    ' Set while frmPMBusConfig edits the file named in strFileName.
    Public Editconfiguration As Boolean
    Public strFileName As String
    ' {row index, command name} of each ticked standard command, for readPMBusData.
    Public strCommand As ArrayList
    Public PMBusdata As PMBus.PMBus
    ' Set by a keystroke in a value cell, so only typed values are checked.
    Public boolValueChange As Boolean
    Public boolUsrMFRValueChange As Boolean
End Module
