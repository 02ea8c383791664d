' Looks up a customer's digitized file record in SQL Server, downloads the scanned image it points
' to over FTP into the temp folder and opens it with the system's default viewer. A button click
' runs Busca_Expediente, which reads the first matching row and passes its image path to
' Descarga_Imagen. If that download fails while the FTP link is up, Reintento loads alternative
' servers for the scanning group and tries each in turn. The shared connection CnnSQL, the
' FtpConnection object and the FTP settings come from the imported module and are reused across
' calls. A hidden tab lets users save connection settings and test the encryption helpers.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports Visor_Expedientes.Modulo
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraWaitForm
Public Class FrmVisor
    ''' <summary>
    ''' Every download writes to the same file name in this folder, so each lookup replaces the
    ''' previous image.
    ''' </summary>
    Dim TempFolder As String = System.IO.Path.GetTempPath()
    Private Expediente As String
    Private Extra As String
    Private Nombre_Cliente As String
    ''' <summary>
    ''' Values are trimmed before storing, and Save persists them to the user settings so they still
    ''' apply after the program restarts.
    ''' </summary>
    Private Sub CmdGuardar_Click(sender As Object, e As EventArgs) Handles CmdGuardar.Click
        My.Settings.Acceso_FTP = Trim(TxtGrupo.Text)
        My.Settings.Sucursal = Trim(TxtSucursal.Text)
        My.Settings.Cadena = Trim(TxtConexion.Text)

        My.Settings.Save()
        Msg("Parametros Registrados Correctamente!", "Cambio Parametros")
    End Sub

    ''' <summary>
    ''' Runs on every edit, so the result box follows the input live. The check box picks encryption
    ''' or decryption, and both use the key GblCadena.
    ''' </summary>
    Private Sub TxtOrigen_EditValueChanged(sender As Object, e As EventArgs) Handles TxtOrigen.EditValueChanged
        If ChkEncripta.Checked Then
            TxtEncriptada.Text = Encrypta(Trim(TxtOrigen.Text), GblCadena)
        Else
            TxtEncriptada.Text = Decrytpa(Trim(TxtOrigen.Text), GblCadena)
        End If
    End Sub

    Private Sub FrmVisor_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The key is assigned before DBInit, so it is in place before any later handler uses it.
        GblCadena = "<clave-de-cifrado>"
        DBInit()
    End Sub

    Private Sub CmdMostrar_Click(sender As Object, e As EventArgs) Handles CmdMostrar.Click
        If TxtCliente.Text <> "" Then Call Busca_Expediente()
    End Sub

    Private Sub Busca_Expediente()
        Dim DaExp As New SqlDataAdapter
        Dim DsExp As New DataSet
        Dim DtExp As New DataTable
        Dim QryStr As String

        Try
            Commando = New SqlCommand
            Commando.Connection = CnnSQL
            Commando.CommandTimeout = 0
            Commando.CommandType = CommandType.Text
            QryStr = "SELECT Imagen,imagen_extra,fecha_creacion,fecha_cambio,Sistema_anterior,erp_cie.dbo.nombre_cliente(cliente),cliente " &
                      "FROM Expedientes " &
                      "WHERE Cliente = @nCliente"
            Commando.CommandText = QryStr
            ' The text is converted to Int when the command runs; non-numeric input raises an
            ' error that the Catch below reports.
            Commando.Parameters.Add("@nCliente", SqlDbType.Int).Value = TxtCliente.Text
            DaExp.SelectCommand = Commando
            DsExp.Clear()
            DaExp.Fill(DsExp, "Consulta")
            DtExp = DsExp.Tables("Consulta")
            If DtExp.Rows.Count > 0 Then
                ' Only the first row is used. Column 0 is the remote image path and column 5 is
                ' the customer name returned by the database function.
                Expediente = DtExp.Rows(0).Item(0)
                Nombre_Cliente = DtExp.Rows(0).Item(5)
                Me.Text = "Expediente del Cliente " & Trim(Nombre_Cliente)
                DtExp.Dispose()
                Call Descarga_Imagen(Expediente)
            Else
                ErrMsg("No Existe Expediente Digitalizado para el Cliente!", "Sin Expediente")
            End If
            DaExp.Dispose()
        Catch ex As Exception
            WriteToEventLog($"{Me.Name}:{ex.Message}", "Visor Expedientes Exception", EventLogEntryType.Error, "Visor Expedientes")
            SplashScreenManager.CloseForm(False)
            ErrMsg($"Existe el Siguiente Error:{vbNewLine}{ex.Message}", "Error de la Aplicación")
            ' If the error left the shared connection closed, it is torn down and reopened so the
            ' next search can run.
            If CnnSQL.State <> ConnectionState.Open Then
                DbClose()
                DBInit()
            End If
            Exit Sub
        End Try
        ' Closes the wait form that Descarga_Imagen opened.
        SplashScreenManager.CloseForm(False)
    End Sub

    Private Sub LblConfiguracion_DoubleClick(sender As Object, e As EventArgs) Handles LblConfiguracion.DoubleClick
        TabConfiguraciones.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
    End Sub

    Private Sub Descarga_Imagen(Imagen As String)
        Try
            ' Shows the wait form, and DoEvents lets it paint before the blocking FTP transfer.
            SplashScreenManager.ShowForm(Me, GetType(WaitForm), True, True, False)
            Application.DoEvents()
            With FtpConnection
                .ServerAddress = FTP.Direccion_Servidor
                .ServerPort = FTP.Puerto
                .UserName = FTP.Usuario
                .Password = FTP.Password
                .Connect()
                .DownloadFile(TempFolder & "\" & "Expediente.tif", Imagen)
                .Close()
                ' Opens the downloaded file with whatever program Windows associates with .tif
                ' files.
                Process.Start(TempFolder & "\" & "Expediente.tif")
            End With
            SplashScreenManager.CloseForm(False)
            Application.DoEvents()
        Catch ex As Exception
            SplashScreenManager.CloseForm(False)
            Application.DoEvents()
            ' A live connection means connecting worked but the download did not, so the file is
            ' sought on alternate servers. Otherwise the error is shown.
            If FtpConnection.IsConnected Then
                FtpConnection.Close()
                Call Reintento(Imagen)
            Else
                MessageBox.Show(Me, ex.Message, "Problema para Obtener el Expediente", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    Private Sub Reintento(Imagen As String)
        Dim ConFTP As SqlDataAdapter
        Dim DtGnr As DataTable
        Dim Conectado As Boolean

        Try
            Conectado = False
            ' The self-join returns every FTP server whose Centro_Origen matches that of the given
            ' access group. For example, a group in origin 5 yields all servers recorded for
            ' origin 5, and DISTINCT drops repeats.
            QryStr = "SELECT DISTINCT" & vbNewLine &
            "            c.Centro_Distribucion, " & vbNewLine &
            "            c.Direccion_Remota, " & vbNewLine &
            "            c.Usuario, " & vbNewLine &
            "            c.Contrasena, " & vbNewLine &
            "            c.Puerto " & vbNewLine &
            "            FROM ZALRIZA.dbo.Acceso_FTP  a " & vbNewLine &
            "            JOIN ZALRIZA.dbo.Acceso_FTP  c On a.Centro_Origen = c.Centro_Origen " & vbNewLine &
            "            WHERE a.Acceso = @Acceso "

            ConFTP = New SqlDataAdapter(QryStr, CnnSQL)
            ConFTP.SelectCommand.Parameters.AddWithValue("@Acceso", TxtGrupo_Escaneo.Text)
            DtGnr = New DataTable
            DtGnr.Clear()
            ConFTP.Fill(DtGnr)
            For Each Rw As DataRow In DtGnr.Rows
                Try
                    Conectado = False
                    ' These overwrite the shared FTP values, so later downloads start from the
                    ' last server tried.
                    FTP.Direccion_Servidor = Rw.Item("Direccion_Remota")
                    FTP.Usuario = Rw.Item("Usuario")
                    FTP.Password = Rw.Item("Contrasena")
                    FTP.Puerto = Rw.Item("Puerto")
                    With FtpConnection
                        .ServerAddress = FTP.Direccion_Servidor
                        .ServerPort = FTP.Puerto
                        .UserName = FTP.Usuario
                        .Password = FTP.Password
                        .Connect()
                        .DownloadFile(TempFolder & "\" & "Expediente.tif", Imagen)
                        Application.DoEvents()
                        Process.Start(TempFolder & "\" & "Expediente.tif")
                        .Close()
                        Conectado = True
                        ' Stops at the first server that delivers the file. A failing server is
                        ' closed and skipped without a message.
                        Exit For
                    End With
                Catch ex As Exception
                    If FtpConnection.IsConnected Then
                        FtpConnection.Close()
                    End If
                End Try
            Next
            ConFTP.Dispose()
            ' Reached when no server succeeds, including when the query returns no rows.
            If Not Conectado Then
                ErrMsg("Expediente No Localizado, Pida ayuda a Soporte(revisar grupo Escaneo)", "Expediente No Encontrado")
            End If
        Catch ex As Exception
            If FtpConnection.IsConnected Then
                FtpConnection.Close()
            End If
            MessageBox.Show(Me, ex.Message, "Problema para Obtener el Expediente", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A failure outside the per-server loop, such as in the query, shows the error and
            ' closes the form.
            Me.Close()
        End Try
    End Sub


End Class
