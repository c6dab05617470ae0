' Stand-in, not the real thing: System.Diagnostics.Process.Start(String) for the wizard's help
' address, which Mono 6.8 cannot hand to a browser (it throws Win32Exception "Cannot find the
' specified file"). This one hands the address to xdg-open (Debian's xdg-utils), which opens the
' desktop's browser, and does not wait for it. Compiled into the wizard only; only the member that
' the wizard calls is here.
Namespace Global.System.Diagnostics

    Friend Class Process

        Public Shared Sub Start(ByVal fileName As String)
            Shell("xdg-open """ & fileName & """", AppWinStyle.NormalFocus, False)
        End Sub
    End Class
End Namespace
