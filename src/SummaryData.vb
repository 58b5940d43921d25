''' <summary>
''' Lists the data groupings a summary can select, and holds one day's long and short scores under a
''' key.
''' </summary>
Public Enum DataSelection
    UserOnly
    OperatorsOnly
    OperatorsVMachine
    MachineOnly
    MachineVCapillary
    MachineVOperator
    MachineVOperatorandCapillary
End Enum
Public Structure Points
    Dim LongScore As Single
    Dim ShortScore As Single
    Dim Day As Integer
    Dim Key As String
End Structure
