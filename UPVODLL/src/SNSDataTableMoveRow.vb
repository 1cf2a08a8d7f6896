''' <summary>
''' Row move direction, valued as a signed step: Up −1, Down +1.
''' </summary>
Public Enum SNSDataTableMoveRow
    Up = -1
    Down = 1
End Enum
