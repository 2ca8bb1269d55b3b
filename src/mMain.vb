' Entry point that starts the ADRApp framework instance with the command-line arguments, then runs
' it as a console or Windows Forms application and returns that run's exit code, or 1 if startup
' fails.
Imports Jallavik.Framework.App
Imports Jallavik.ADR.App
Imports Jallavik.Framework.UI.Win32
Imports System.Windows.Forms

Module mMain

    <STAThread>
    Public Function Main(ByVal CmdArgs() As String) As Integer

        Dim ExitCode As Integer

        Application.EnableVisualStyles()

        Application.DoEvents()

        BaseApp.DesignMode = False

        If BaseApp.Current(GetType(ADRApp)).Start(CmdArgs) Then

            ' A first argument ending in C, in any letter case, selects console mode; for example
            ' "/c" upper-cases to "/C" and matches.
            If CmdArgs.Length > 0 AndAlso CmdArgs(0).ToUpperInvariant.EndsWith("C") Then

                ' Run as a console application

                ExitCode = BaseApp.Current.StartConsoleApplication(CmdArgs)

            Else

                ' Run as a Windows application

                Dim DpiAwareness As Integer = BaseApp.DpiAwareness

                ' A value of zero or less leaves the process DPI awareness at its default.
                If DpiAwareness > 0 Then

                    ' Set DPI awareness

                    NativeMethods.SetProcessDpiAwareness(CType(DpiAwareness, Enums.PROCESS_DPI_AWARENESS))

                End If

                ExitCode = BaseApp.Current.StartWindowsFormApplication(CmdArgs)

            End If

        Else

            ' Framework initialization failed

            ExitCode = 1

        End If

        Return ExitCode

    End Function

End Module
