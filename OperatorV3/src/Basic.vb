''' <summary>
''' Enums for logged event kinds, message targets whose values 1, 2, 4 combine by Or, and serial bus
''' modes.
''' </summary>
Public Enum EventType
    Okay
    Info
    Warn
    SoftFail
    HardFail
    Input
    Output
End Enum
Public Enum MessageMode
    No = 0
    Message = 1
    ListView = 2
    File = 4
End Enum
Public Enum SerialBusMode
    DefaultBusMode
    RecordBusMode
    EmulationBusMode
End Enum
