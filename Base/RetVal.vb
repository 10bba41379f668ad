''' <summary>
''' Reports success as 1 and failure as 0, tested against 1 by callers.
''' </summary>
Public Enum RetVal
    Success = 1
    Failure = 0
End Enum
