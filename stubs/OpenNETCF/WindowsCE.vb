' Stand-in for OpenNETCF.WindowsCE.MemoryManagement and OpenNETCF.Environment2 (a device framework
' library no registry serves): the figures are read from this machine.
Imports System.IO

Namespace OpenNETCF.WindowsCE
    Public Class MemoryManagement
        Private Shared _programMemory As Integer = 0

        ''' <summary>Bytes of physical memory available, from /proc/meminfo (MemAvailable).</summary>
        Public Shared ReadOnly Property AvailablePhysicalMemory() As Long
            Get
                Return ReadMemInfo("MemAvailable:")
            End Get
        End Property

        ''' <summary>Bytes of virtual memory available: free physical memory and free swap.</summary>
        Public Shared ReadOnly Property AvailableVirtualMemory() As Long
            Get
                Return ReadMemInfo("MemAvailable:") + ReadMemInfo("SwapFree:")
            End Get
        End Property

        ''' <summary>Windows CE splits RAM between storage and programs; here only the setting is kept.</summary>
        Public Shared Property SystemProgramMemory() As Integer
            Get
                Return _programMemory
            End Get
            Set(ByVal value As Integer)
                _programMemory = value
            End Set
        End Property

        Private Shared Function ReadMemInfo(ByVal key As String) As Long
            For Each line As String In File.ReadAllLines("/proc/meminfo")
                If line.StartsWith(key) Then Return Long.Parse(line.Substring(key.Length).Trim().Split(" "c)(0)) * 1024
            Next
            Return 0
        End Function
    End Class
End Namespace

Namespace OpenNETCF
    Public Class Environment2
        Public Shared ReadOnly Property OSVersion() As OperatingSystem
            Get
                Return Environment.OSVersion
            End Get
        End Property

        Public Shared ReadOnly Property WorkingSet() As Long
            Get
                Return Environment.WorkingSet
            End Get
        End Property
    End Class
End Namespace
