Imports System.Windows.Forms
Imports Jallavik.Framework.App

Namespace App

    ' The ADR application: its main window and its console run
    Public Class ADRApp
        Inherits BaseApp

        ''' <summary>
        ''' StartWindowsFormApplication runs this new form until it is closed, and the windowed test
        ''' reads this caption back.
        ''' </summary>
        Protected Overrides Function MainForm() As Form
            Return New Form With {.Text = "Jallavik ADR"}
        End Function

        Protected Overrides Function RunConsole(ByVal CmdArgs() As String) As Integer
            ' Writes the name and the assembly version on one line; CmdArgs go unused and the
            ' result is 0.
            Console.WriteLine("Jallavik ADR " & GetType(ADRApp).Assembly.GetName().Version.ToString())
            Return 0
        End Function

    End Class

End Namespace
