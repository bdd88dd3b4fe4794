''' <summary>
''' Stand-in for the Windows host's system directory, compiled only where the build is not on
''' Windows. Mono there has no system drive, so the root of the file system stands for it.
''' </summary>
Public Class Environment
    Public Shared ReadOnly Property SystemDirectory As String
        Get
            Return "/"
        End Get
    End Property
    Public Shared ReadOnly Property OSVersion As OperatingSystem
        Get
            Return System.Environment.OSVersion
        End Get
    End Property
End Class
