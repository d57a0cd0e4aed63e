''' <summary>
''' Shared state set once by Main and read by Form1 during ciphering.
''' </summary>
Module Module1
    Public loadpath As String
    Public savepath As String
    Public cipher As Boolean
End Module
