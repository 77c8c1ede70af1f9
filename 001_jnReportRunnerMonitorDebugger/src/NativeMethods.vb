''' <summary>
''' Pairs a memory-status structure with the kernel32 GlobalMemoryStatusEx call, which fills it by
''' reference with the memory load and the physical, page-file and virtual memory sizes.
''' </summary>
Friend NotInheritable Class NativeMethods

    Friend memoryInfo As MEMORYSTATUSEX

    Friend Structure MEMORYSTATUSEX
        ''' <summary>
        ''' Set this to the structure's byte size, 64 (two Integers plus seven ULongs), before
        ''' calling GlobalMemoryStatusEx.
        ''' </summary>
        Public dwLength As Integer
        Public dwMemoryLoad As Integer
        Public ullTotalPhys As ULong
        Public ullAvailPhys As ULong
        Public ullTotalPageFile As ULong
        Public ullAvailPageFile As ULong
        Public ullTotalVirtual As ULong
        Public ullAvailVirtual As ULong
        Public ullAvailExtendedVirtual As ULong
    End Structure

    Friend Declare Auto Sub GlobalMemoryStatusEx Lib "kernel32" (ByRef lpBuffer As MEMORYSTATUSEX)

End Class
