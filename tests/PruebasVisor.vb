Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports Visor_Expedientes
Imports Visor_Expedientes.Modulo
Imports Ajustes = Visor_Expedientes.My.MySettings

''' <summary>
''' Drives FrmVisor as a user does, against the servers tests/run starts: PostgreSQL behind the SQL
''' Server stand-in, FTP servers on ports 2121 and 2122 (none on 2129), and an xdg-open of its own.
''' </summary>
Public Class PruebasVisor
    Implements IDisposable

    ''' <summary>
    ''' Abre encrypts VISOR_SQL with this key, so each test that expects a database connection needs
    ''' GblCadena to hold the same key when DBInit decrypts.
    ''' </summary>
    Private Const Clave As String = "<clave-de-cifrado>"
    ''' <summary>
    ''' Folder put first on PATH that holds a shell xdg-open. The script copies whatever it is asked
    ''' to open to Abierto, so a test can read what the viewer was given.
    ''' </summary>
    Private Shared ReadOnly Abiertos As String = Path.Combine(Path.GetTempPath(), "visor-abiertos")
    Private Shared ReadOnly Abierto As String = Path.Combine(Abiertos, "abierto.tif")
    Private ReadOnly Mensajes As New List(Of String)
    ''' <summary>
    ''' Ticks run on the UI thread only while a message loop pumps, and that includes the modal loop
    ''' of MessageBox.Show. Each box is therefore closed while the form's code still waits inside
    ''' Show.
    ''' </summary>
    Private WithEvents Reloj As New Timer With {.Interval = 50, .Enabled = True}
    Private Formulario As FrmVisor

    Shared Sub New()
        Directory.CreateDirectory(Abiertos)
        File.WriteAllText(Path.Combine(Abiertos, "xdg-open"), "#!/bin/sh" & vbLf & "cp ""$1"" """ & Abierto & """" & vbLf)
        System.Diagnostics.Process.Start("chmod", "+x " & Path.Combine(Abiertos, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Abiertos & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' Group 7 and 9 share Centro_Origen 1; group 8 points at a port with no server.
        Const Acceso As String = "INSERT INTO zalriza.acceso_ftp VALUES (@p0, @p1, @p2, '127.0.0.1', 'visor', 'visor', @p3)"
        ' The first value is the group that the Acceso_FTP setting names and the last is the port,
        ' so group 7 reaches 2121 and group 9 reaches 2122.
        Ejecuta(Acceso, 7, 1, 1, 2121)
        Ejecuta(Acceso, 9, 1, 2, 2122)
        Ejecuta(Acceso, 8, 2, 3, 2129)
        Dim Nombres As String() = {"Juan Perez", "Ana Lopez", "Luis Diaz"}
        For I As Integer = 0 To Nombres.Length - 1
            Ejecuta("INSERT INTO erp_cie.clientes VALUES (@p0, @p1)", 101 + I, Nombres(I))
            Ejecuta("INSERT INTO expedientes (imagen, cliente, fecha_creacion) VALUES (@p0, @p1, now())", "/" & (101 + I) & ".tif", 101 + I)
        Next
        ' Only 101.tif and 102.tif exist, each in a different FTP folder, so customer 103 has a
        ' record but no file. Each content ends with the customer number so a test can tell which
        ' file was opened.
        File.WriteAllText(Path.Combine(Environment.GetEnvironmentVariable("VISOR_FTP1"), "101.tif"), "II*" & vbNullChar & "101")
        File.WriteAllText(Path.Combine(Environment.GetEnvironmentVariable("VISOR_FTP2"), "102.tif"), "II*" & vbNullChar & "102")
    End Sub

    Private Shared Sub Ejecuta(Sql As String, ParamArray Valores As Object())
        Using Cnn As New SqlConnection(Environment.GetEnvironmentVariable("VISOR_SQL")), Orden As New SqlCommand(Sql, Cnn)
            For I As Integer = 0 To Valores.Length - 1
                Orden.Parameters.AddWithValue("@p" & I, Valores(I))
            Next
            Cnn.Open()
            Orden.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Closes each message box as a user would, keeping "title|text".</summary>
    Private Sub Reloj_Tick(sender As Object, e As EventArgs) Handles Reloj.Tick
        ' ToList copies the list first, because closing a form changes Application.OpenForms. The
        ' type name and the private msgbox_text field are Mono's own.
        For Each Caja As Form In Application.OpenForms.Cast(Of Form)().Where(Function(F) F.GetType().Name = "MessageBoxForm").ToList()
            Mensajes.Add(Caja.Text & "|" & Caja.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Caja))
            Caja.Close()
        Next
    End Sub

    Private Sub Abre(Optional Acceso As String = "7", Optional Cadena As String = Nothing)
        ' Nothing means a correctly encrypted string. Any other Cadena is stored as given, and ""
        ' sends DBInit to its connection error.
        Ajustes.Default.Cadena = If(Cadena, Encrypta(Environment.GetEnvironmentVariable("VISOR_SQL"), Clave))
        Ajustes.Default.Acceso_FTP = Acceso
        Formulario = New FrmVisor
        Formulario.Show()
    End Sub

    ''' <summary>Looks up a customer; returns what xdg-open was given to open, or Nothing.</summary>
    Private Function Busca(Cliente As String) As String
        File.Delete(Abierto)
        Formulario.TxtCliente.Text = Cliente
        Formulario.CmdMostrar.PerformClick()
        ' Sleep blocks the UI thread, so everything the click does must finish inside
        ' PerformClick. After 60 tries of 50 ms, about 3 s, the search counts as having opened
        ' nothing.
        For Espera As Integer = 1 To 60
            If File.Exists(Abierto) Then Return File.ReadAllText(Abierto)
            Threading.Thread.Sleep(50)
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Reloj.Dispose()
        If Formulario IsNot Nothing Then Formulario.Dispose()
    End Sub

    <Fact>
    Sub Inicio_ConectaYLeeElAccesoFtpDelGrupo()
        Abre("9")
        Assert.Empty(Mensajes)
        Assert.Equal(2122, FTP.Puerto)
        Assert.Equal("127.0.0.1", FTP.Direccion_Servidor)
    End Sub

    <Fact>
    Sub Inicio_SinCadenaAvisaYAbreLaVentana()
        Abre(Cadena:="")
        Assert.Single(Mensajes)
        Assert.True(Formulario.Visible)
    End Sub

    <Fact>
    Sub Busqueda_MuestraElExpedienteDelCliente()
        Abre()
        Assert.Equal("II*" & vbNullChar & "101", Busca("101"))
        Assert.Equal("Expediente del Cliente Juan Perez", Formulario.Text)
        Assert.Empty(Mensajes)
    End Sub

    <Fact>
    Sub Busqueda_CasosDeError()
        Abre()
        Assert.Null(Busca(""))
        Assert.Empty(Mensajes)

        ' MONO_EVENTLOG_TYPE names Mono's local event log as "local:" plus a folder, and the files
        ' in that folder are searched for the form's entry.
        Dim Eventos As String = Environment.GetEnvironmentVariable("MONO_EVENTLOG_TYPE").Substring("local:".Length)
        Assert.Null(Busca("abc"))
        Assert.StartsWith("Error de la Aplicación|Existe el Siguiente Error:", Mensajes.Single())
        Assert.Contains(Directory.GetFiles(Eventos, "*", SearchOption.AllDirectories), Function(F) File.ReadAllText(F).Contains("FrmVisor:"))
        Assert.NotNull(Busca("101"))

        Mensajes.Clear()
        Assert.Null(Busca("999"))
        Assert.Equal("Sin Expediente|No Existe Expediente Digitalizado para el Cliente!", Mensajes.Single())
    End Sub

    <Fact>
    Sub Busqueda_ServidorFtpCaido()
        Abre("8")
        Assert.Null(Busca("101"))
        Assert.StartsWith("Problema para Obtener el Expediente|", Mensajes.Single())
    End Sub

    <Fact>
    Sub Reintento_AbreElExpedienteDelSegundoServidorDelGrupo()
        ' Group 7's server has no 102.tif. The file is found on group 9's server, which shares the
        ' same Centro_Origen.
        Abre()
        Assert.Equal("II*" & vbNullChar & "102", Busca("102"))
        Assert.Empty(Mensajes)
    End Sub

    <Fact>
    Sub Reintento_CasosDeError()
        Abre()
        Assert.Null(Busca("103"))
        Assert.StartsWith("Expediente No Encontrado|Expediente No Localizado", Mensajes.Single())

        Mensajes.Clear()
        ' A group that is not a number makes the retry fail with an error, after which the form is
        ' expected to have closed.
        Formulario.TxtGrupo_Escaneo.Text = "x"
        Assert.Null(Busca("103"))
        Assert.StartsWith("Problema para Obtener el Expediente|", Mensajes.Single())
        Assert.False(Formulario.Visible)
    End Sub

    <Fact>
    Sub DobleClicMuestraConfiguraciones()
        Abre()
        Dim Pestanas As TabControl = Formulario.LayoutControl1.Controls.OfType(Of TabControl)().Single()
        Assert.DoesNotContain("Configuraciones", Pestanas.TabPages.Cast(Of TabPage)().Select(Function(P) P.Text))
        ' OnMouseDoubleClick is protected, so it is invoked by reflection on the first tab page.
        ' The point 10,80 has to fall inside an EmptySpaceItem whose DoubleClick makes the
        ' Configuraciones page visible.
        GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Pestanas.TabPages(0), {New MouseEventArgs(MouseButtons.Left, 2, 10, 80, 0)})
        Assert.Contains("Configuraciones", Pestanas.TabPages.Cast(Of TabPage)().Select(Function(P) P.Text))
    End Sub

    <Fact>
    Sub Guardar_RegistraLosParametros()
        Abre()
        Formulario.TxtSucursal.Text = "Centro"
        Formulario.TxtGrupo.Text = "9"
        Formulario.TxtConexion.Text = "cifrada"
        Formulario.TxtOrigen.Text = "otra"
        Formulario.CmdGuardar.PerformClick()
        Assert.Equal("Cambio Parametros|Parametros Registrados Correctamente!", Mensajes.Single())
        ' Reload reads the saved values back, so these asserts pass only if CmdGuardar saved the
        ' settings rather than just assigning them.
        Ajustes.Default.Reload()
        Assert.Equal("9", Ajustes.Default.Acceso_FTP)
        Assert.Equal("Centro", Ajustes.Default.Sucursal)
        Assert.Equal("cifrada", Ajustes.Default.Cadena)
    End Sub

    <Fact>
    Sub Cifrado_EncriptaYDesencripta()
        Abre()
        ' Each change of TxtOrigen updates TxtEncriptada at once: it is encrypted while
        ' ChkEncripta is checked and decrypted otherwise, and text that is no ciphertext gives "".
        Formulario.ChkEncripta.Checked = True
        Formulario.TxtOrigen.Text = "Data Source=x"
        Dim Cifrada As String = Formulario.TxtEncriptada.Text
        Assert.NotEqual("Data Source=x", Cifrada)
        Formulario.ChkEncripta.Checked = False
        Formulario.TxtOrigen.Text = Cifrada
        Assert.Equal("Data Source=x", Formulario.TxtEncriptada.Text)
        Formulario.TxtOrigen.Text = "no es cifrado"
        Assert.Equal("", Formulario.TxtEncriptada.Text)
    End Sub
End Class
