Imports System.IO
Imports System.Windows.Forms
Imports Jallavik.ADR.App
Imports Xunit

Public Class MainTests

    ' Runs the program's own Main
    Private Shared Function Main(ByVal ParamArray CmdArgs() As String) As Integer
        ' EntryPoint is the program's Main; its single parameter receives the whole string array,
        ' so CmdArgs is wrapped as the one invoke argument.
        Return CInt(GetType(ADRApp).Assembly.EntryPoint.Invoke(Nothing, {CmdArgs}))
    End Function

    <Fact>
    Public Sub ConsoleStartWritesNameAndVersion()
        Dim Output As New StringWriter
        ' Output is captured before Main runs so the printed version line can be compared.
        Console.SetOut(Output)
        Assert.Equal(0, Main("-C"))
        ' The expected text is built the same way as in RunConsole, plus the line ending that
        ' WriteLine adds.
        Assert.Equal("Jallavik ADR " & GetType(ADRApp).Assembly.GetName().Version.ToString() & Environment.NewLine, Output.ToString())
    End Sub

    <Fact>
    Public Sub WindowedStartShowsMainWindowUntilClosed()
        Dim Caption As String = Nothing
        ' Idle fires once the message loop is waiting, after the window is shown; closing that
        ' first open form ends Application.Run, so Main returns.
        Dim CloseWindow As EventHandler = Sub()
                                              Caption = Application.OpenForms(0).Text
                                              Application.OpenForms(0).Close()
                                          End Sub
        AddHandler Application.Idle, CloseWindow
        Assert.Equal(0, Main())
        ' Removing the handler keeps it from firing in message loops that later tests start.
        RemoveHandler Application.Idle, CloseWindow
        Assert.Equal("Jallavik ADR", Caption)
    End Sub

    ' A DpiAwareness that is not a whole number fails the start, read from the program's own settings
    <Fact>
    Public Sub StartWithDpiAwarenessHighExits1()
        ' A separate AppDomain reads its own temporary config file, so the bad setting stays out
        ' of the current domain's configuration.
        Dim Setup As New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = Path.GetTempFileName()}
        File.WriteAllText(Setup.ConfigurationFile, "<configuration><appSettings><add key=""DpiAwareness"" value=""high"" /></appSettings></configuration>")
        ' The test expects the failed start to make the program exit with 1.
        Assert.Equal(1, AppDomain.CreateDomain("High", Nothing, Setup).ExecuteAssembly(GetType(ADRApp).Assembly.Location, {"/c"}))
    End Sub

End Class
