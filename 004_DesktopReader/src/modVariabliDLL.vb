''' <summary>
''' Holds gintUSBWaitTime, an assembly-wide value that starts at 3000.
''' </summary>
Module modVariabliDLL

    Friend gintUSBWaitTime As Integer = 3000

End Module
