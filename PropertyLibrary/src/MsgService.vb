Public Enum MessageMode
    No = 0
    Message = 1  ' Show messages on MessageBox
    ListView = 2 ' Show messages on ListView
    ''' <summary>
    ''' Values are separate bits, so modes can be combined with Or; No (0) selects none.
    ''' </summary>
    File = 4     ' Write messages om File
End Enum

Public Enum EventType
    Okay
    Info
    Warn
    SoftFail
    HardFail
    Input
    Output
End Enum
