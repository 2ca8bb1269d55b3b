Imports System.Runtime.InteropServices

Namespace Global.Jallavik.Framework.UI.Win32

    ''' <summary>
    ''' Holds the native declaration, whose Integer return value carries the result code from
    ''' shcore.dll.
    ''' </summary>
    Public Class NativeMethods

        ' Windows' shcore.dll
        <DllImport("shcore.dll")>
        Public Shared Function SetProcessDpiAwareness(ByVal Value As Enums.PROCESS_DPI_AWARENESS) As Integer
        End Function

    End Class

    Public Class Enums

        ''' <summary>
        ''' The members take the implicit values 0, 1 and 2 in order, so reordering them changes
        ''' what is passed to Windows.
        ''' </summary>
        Public Enum PROCESS_DPI_AWARENESS
            PROCESS_DPI_UNAWARE
            PROCESS_SYSTEM_DPI_AWARE
            PROCESS_PER_MONITOR_DPI_AWARE
        End Enum

    End Class

End Namespace
