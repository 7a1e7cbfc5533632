''' <summary>
''' The mode a dialog is shown in.
''' </summary>
Public Enum SoldeLiaType
    Screening
End Enum
