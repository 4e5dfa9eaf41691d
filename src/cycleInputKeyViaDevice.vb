''' <summary>
''' Empty class that declares no members and holds no behavior.
''' </summary>
Public Class cycleInputKeyViaDevice

End Class
