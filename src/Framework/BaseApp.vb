Imports System.Configuration
Imports System.Windows.Forms

Namespace Global.Jallavik.Framework.App

    ' The program's one application, created from its type on first use
    Public MustInherit Class BaseApp

        Public Shared DesignMode As Boolean
        Public Shared DpiAwareness As Integer
        Private Shared Instance As BaseApp

        Public Shared Function Current(Optional ByVal AppType As Type = Nothing) As BaseApp
            If Instance Is Nothing Then Instance = CType(Activator.CreateInstance(AppType), BaseApp)
            Return Instance
        End Function

        ' Reads the settings; False when DpiAwareness is not a whole number
        Public Function Start(ByVal CmdArgs() As String) As Boolean
            If Integer.TryParse(ConfigurationManager.AppSettings("DpiAwareness"), DpiAwareness) Then Return True
            Console.Error.WriteLine("The DpiAwareness setting is not a whole number")
            Return False
        End Function

        Public Function StartConsoleApplication(ByVal CmdArgs() As String) As Integer
            Return RunConsole(CmdArgs)
        End Function

        ' Runs the main form until it is closed
        Public Function StartWindowsFormApplication(ByVal CmdArgs() As String) As Integer
            Application.Run(MainForm())
            Return 0
        End Function

        Protected MustOverride Function MainForm() As Form

        Protected MustOverride Function RunConsole(ByVal CmdArgs() As String) As Integer

    End Class

End Namespace
