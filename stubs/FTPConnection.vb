' Stand-in for EnterpriseDT's FTPConnection component, with only the members the form uses.
' It hands the work on to FluentFTP.
Imports System.ComponentModel
Imports FluentFTP

Namespace EnterpriseDT.Net.Ftp
    Public Class FTPConnection
        Inherits Component

        Private Cliente As FtpClient

        Public Sub New(Contenedor As IContainer)
            Contenedor.Add(Me)
        End Sub

        Public Property ParentControl As Control
        Public Property TransferNotifyInterval As Long
        Public Property ServerAddress As String
        Public Property ServerPort As Integer = 21
        Public Property UserName As String
        Public Property Password As String

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return Cliente IsNot Nothing AndAlso Cliente.IsConnected
            End Get
        End Property

        ''' <summary>Logs in to ServerAddress:ServerPort; throws when it can't.</summary>
        Public Sub Connect()
            Dim Nuevo As New FtpClient(ServerAddress, UserName, Password, ServerPort)
            Try
                Nuevo.Connect()
            Catch
                Nuevo.Dispose()
                Throw
            End Try
            Cliente = Nuevo
        End Sub

        ''' <summary>Writes the remote file to the local path; throws when the server can't deliver it.</summary>
        Public Sub DownloadFile(localPath As String, remoteFile As String)
            If Cliente.DownloadFile(localPath, remoteFile) <> FtpStatus.Success Then
                Throw New IO.IOException("No se pudo descargar " & remoteFile)
            End If
        End Sub

        Public Sub Close()
            If Cliente Is Nothing Then Return
            Cliente.Dispose()
            Cliente = Nothing
        End Sub
    End Class
End Namespace
