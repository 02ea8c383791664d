Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text
Module Modulo
    ''' <summary>
    ''' Key that DBInit hands to Decrytpa with My.Settings.Cadena. When it differs from the key the
    ''' setting was encrypted with, Decrytpa gives "", the Open in DBInit fails and the user sees
    ''' the connection error.
    ''' </summary>
    Public GblCadena As String
    ''' <summary>
    ''' Starts as a connection that was never opened, so DbClose does not throw even after DBInit
    ''' failed, because SqlConnection.Close on a closed connection does nothing.
    ''' </summary>
    Public CnnSQL As New SqlConnection
    Public Commando As SqlCommand
    Public QryStr As String
    Public FTP As Acceso_FTP

    Public Structure Acceso_FTP
        Dim Direccion_Servidor As String
        Dim Puerto As Integer
        Dim Usuario As String
        Dim Password As String
    End Structure

    ''' <summary>
    ''' Connects with the saved connection string and reads the FTP access of the saved scan group.
    ''' Never throws: the form calls it from Load and from a Catch.
    ''' </summary>
    Public Sub DBInit()
        Try
            CnnSQL = New SqlConnection(Decrytpa(My.Settings.Cadena, GblCadena))
            CnnSQL.Open()
            Commando = New SqlCommand("SELECT Direccion_Remota,Usuario,Contrasena,Puerto FROM ZALRIZA.dbo.Acceso_FTP WHERE Acceso = @Acceso", CnnSQL)
            Commando.Parameters.AddWithValue("@Acceso", My.Settings.Acceso_FTP)
            Using Lector As SqlDataReader = Commando.ExecuteReader()
                ' Only the first matching row is read. With no row, the FTP fields keep what they
                ' held before, which is Nothing and 0 on the first call.
                If Lector.Read() Then
                    FTP.Direccion_Servidor = Lector("Direccion_Remota")
                    FTP.Usuario = Lector("Usuario")
                    FTP.Password = Lector("Contrasena")
                    FTP.Puerto = Lector("Puerto")
                End If
            End Using
        Catch ex As Exception
            WriteToEventLog($"DBInit:{ex.Message}", "Visor Expedientes Exception", EventLogEntryType.Error, "Visor Expedientes")
            ErrMsg($"No se pudo conectar a la Base de Datos:{vbNewLine}{ex.Message}", "Error de Conexión")
        End Try
    End Sub

    Public Sub DbClose()
        CnnSQL.Close()
    End Sub

    Public Sub Msg(Texto As String, Titulo As String)
        MessageBox.Show(Texto, Titulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Sub ErrMsg(Texto As String, Titulo As String)
        MessageBox.Show(Texto, Titulo, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Sub WriteToEventLog(Entry As String, AppName As String, EventType As EventLogEntryType, LogName As String)
        Try
            ' The source is registered under LogName only the first time; later calls find it and
            ' just write the entry.
            If Not EventLog.SourceExists(AppName) Then EventLog.CreateEventSource(AppName, LogName)
            Using Log As New EventLog(LogName) With {.Source = AppName}
                Log.WriteEntry(Entry, EventType)
            End Using
        Catch
            ' A failure to log must not hide the error being reported.
        End Try
    End Sub

    Private Function Cifrador(Clave As String) As TripleDES
        Dim Cripto As TripleDES = TripleDES.Create()
        ' MD5 gives a 16-byte hash, the size of a two-key TripleDES key. ECB with the default
        ' PKCS7 padding makes the output depend only on the text and the key: "Data Source=x" (13
        ' bytes) pads to 16, two 8-byte blocks, which Base64 turns into 24 characters.
        Cripto.Key = MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(Clave))
        Cripto.Mode = CipherMode.ECB
        Return Cripto
    End Function

    Public Function Encrypta(Texto As String, Clave As String) As String
        Dim Datos As Byte() = Encoding.UTF8.GetBytes(Texto)
        Return Convert.ToBase64String(Cifrador(Clave).CreateEncryptor().TransformFinalBlock(Datos, 0, Datos.Length))
    End Function

    ''' <summary>Text that is no ciphertext of this key decrypts to "".</summary>
    Public Function Decrytpa(Texto As String, Clave As String) As String
        Try
            Dim Datos As Byte() = Convert.FromBase64String(Texto)
            ' Bad Base64, or a padding check that fails under the wrong key, throws here, and the
            ' Catch turns either into "".
            Return Encoding.UTF8.GetString(Cifrador(Clave).CreateDecryptor().TransformFinalBlock(Datos, 0, Datos.Length))
        Catch
            Return ""
        End Try
    End Function
End Module
