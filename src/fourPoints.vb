''' <summary>
''' Value type grouping four integer edge coordinates, with no behavior.
''' </summary>
Public Structure fourPoints
    Dim left As Integer
    Dim right As Integer
    Dim top As Integer
    Dim bottom As Integer
End Structure
