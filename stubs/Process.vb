' Stand-in for the desktop's "open with its viewer" (Process.Start of a document). Mono 6.8 finds
' xdg-open for a document and then gives up without running it, so on Linux this class runs
' xdg-open itself. The form resolves Process here, in its own namespace, before its imports.
Namespace Visor_Expedientes
    Public Class Process
        Public Shared Function Start(fileName As String) As System.Diagnostics.Process
            If Environment.OSVersion.Platform <> PlatformID.Unix Then Return System.Diagnostics.Process.Start(fileName)
            ' The form builds Windows paths; MONO_IOMAP=all maps their backslashes as this does.
            Dim Ruta As String = IO.Path.GetFullPath(fileName.Replace("\"c, "/"c))
            Return System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("xdg-open", """" & Ruta & """") With {.UseShellExecute = False})
        End Function
    End Class
End Namespace
