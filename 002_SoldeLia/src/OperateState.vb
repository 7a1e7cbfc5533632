''' <summary>
''' Lists the operation states None, NewFolder and Rename; None is the default value 0.
''' </summary>
Enum OperateState
    None
    NewFolder
    Rename

End Enum
