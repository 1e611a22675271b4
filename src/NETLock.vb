Namespace NETLock
    ''' <summary>What CompressionActionProperty does with the files: add them, or move them in.</summary>
    Public Enum ZipActionEnum
        add = 0
        move = 1
    End Enum
End Namespace
