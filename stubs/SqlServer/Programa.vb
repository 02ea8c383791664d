' Stand-in for SQL Server: a small TDS server on loopback that hands the program's SQL on to
' PostgreSQL through Npgsql, with only what Mono's SqlClient sends for this program (no TLS,
' sign-in is not checked). Usage: dotnet run --project stubs/SqlServer -- PORT "NPGSQL-CONNECTION"
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql
Imports NpgsqlTypes

Module Programa
    Private Postgres As String
    Private ReadOnly Colacion As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Sub Main(args As String())
        Postgres = args(1)
        Dim Oyente As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        Oyente.Start()
        Console.WriteLine($"TDS en 127.0.0.1:{args(0)}")
        Do
            Dim Cliente As TcpClient = Oyente.AcceptTcpClient()
            Task.Run(Sub() Atiende(Cliente))
        Loop
    End Sub

    Private Sub Atiende(Cliente As TcpClient)
        Try
            Using Red As NetworkStream = Cliente.GetStream(), Base As New NpgsqlConnection(Postgres)
                Dim Tipo As Byte
                Dim Datos As Byte() = LeeMensaje(Red, Tipo)
                While Datos IsNot Nothing
                    Select Case Tipo
                        Case &H12 ' PRELOGIN: VERSION and ENCRYPTION = ENCRYPT_NOT_SUP
                            Envia(Red, {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2})
                        Case &H10 ' LOGIN7: LOGINACK, the collation SqlClient sends its text with, DONE
                            Base.Open()
                            Envia(Red, Respuesta(AddressOf LoginAck))
                        Case &H1 ' SQL batch
                            Dim Lector As New BinaryReader(New MemoryStream(Datos), Encoding.Unicode)
                            Lector.ReadBytes(Lector.ReadInt32() - 4)
                            Envia(Red, Respuesta(Sub(W) Ejecuta(W, Base, Encoding.Unicode.GetString(Lector.ReadBytes(Datos.Length)), {})))
                        Case &H3 ' RPC
                            Envia(Red, Respuesta(Sub(W) Rpc(W, Base, Datos)))
                    End Select
                    Datos = LeeMensaje(Red, Tipo)
                End While
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(ex)
        End Try
    End Sub

    Private Function LeeMensaje(Red As Stream, ByRef Tipo As Byte) As Byte()
        Dim Mensaje As New MemoryStream
        Dim Cabecera(7) As Byte
        Do
            If Red.ReadAtLeast(Cabecera, 8, False) < 8 Then Return Nothing
            Tipo = Cabecera(0)
            Dim Carga(Cabecera(2) * 256 + Cabecera(3) - 9) As Byte
            Red.ReadExactly(Carga)
            Mensaje.Write(Carga)
        Loop Until (Cabecera(1) And 1) = 1
        Return Mensaje.ToArray()
    End Function

    ''' <summary>Sends a reply in packets of at most 4096 bytes.</summary>
    Private Sub Envia(Red As Stream, Datos As Byte())
        Dim Inicio As Integer = 0
        Do
            Dim Largo As Integer = Math.Min(4088, Datos.Length - Inicio)
            Dim Ultimo As Boolean = Inicio + Largo = Datos.Length
            Red.Write({4, If(Ultimo, 1, 0), CByte((Largo + 8) >> 8), CByte((Largo + 8) And &HFF), 0, 0, 1, 0})
            Red.Write(Datos, Inicio, Largo)
            Inicio += Largo
            If Ultimo Then Exit Do
        Loop
    End Sub

    Private Function Respuesta(Escribe As Action(Of BinaryWriter)) As Byte()
        Dim Salida As New MemoryStream
        Escribe(New BinaryWriter(Salida, Encoding.Unicode))
        Return Salida.ToArray()
    End Function

    Private Sub LoginAck(W As BinaryWriter)
        Dim Nombre As Byte() = Encoding.Unicode.GetBytes("Visor")
        W.Write(CByte(&HAD)) : W.Write(CUShort(10 + Nombre.Length))
        W.Write({1, &H74, 0, 0, 4}) : W.Write(CByte(Nombre.Length \ 2)) : W.Write(Nombre) : W.Write({15, 0, 7, &HD0})
        W.Write(CByte(&HE3)) : W.Write(CUShort(8)) : W.Write(CByte(7)) : W.Write(CByte(5)) : W.Write(Colacion) : W.Write(CByte(0))
        Done(W, 0, 0)
    End Sub

    Private Sub Done(W As BinaryWriter, Estado As UShort, Cuenta As Long)
        W.Write(CByte(&HFD)) : W.Write(Estado) : W.Write(CUShort(0)) : W.Write(Cuenta)
    End Sub

    ''' <summary>sp_executesql: the statement, its declarations, then the values by name.</summary>
    Private Sub Rpc(W As BinaryWriter, Base As NpgsqlConnection, Datos As Byte())
        Dim L As New BinaryReader(New MemoryStream(Datos), Encoding.Unicode)
        L.ReadBytes(L.ReadInt32() - 4)
        Dim Largo As UShort = L.ReadUInt16()
        ' The procedure name or id is skipped, so every RPC runs as sp_executesql whatever
        ' procedure SqlClient called, unlike SQL Server.
        If Largo = &HFFFF Then L.ReadUInt16() Else L.ReadBytes(Largo * 2)
        L.ReadUInt16()
        Dim Valores As New List(Of KeyValuePair(Of String, Object))
        While L.BaseStream.Position < Datos.Length
            Dim Nombre As String = Encoding.Unicode.GetString(L.ReadBytes(L.ReadByte() * 2))
            L.ReadByte()
            Dim Valor As Object = Nothing
            ' Only INTN and NVARCHAR parameters are read. Any other type throws, and Atiende
            ' catches it and ends the connection, whereas SQL Server accepts every TDS type.
            Select Case L.ReadByte()
                Case &H26 ' INTN of 4 bytes (Int), or NULL
                    L.ReadByte()
                    If L.ReadByte() = 4 Then Valor = L.ReadInt32()
                Case &HE7 ' NVARCHAR
                    L.ReadUInt16() : L.ReadBytes(5)
                    Dim Bytes As UShort = L.ReadUInt16()
                    If Bytes <> &HFFFF Then Valor = Encoding.Unicode.GetString(L.ReadBytes(Bytes))
                Case Else
                    Throw New NotSupportedException("Tipo de parámetro no soportado")
            End Select
            Valores.Add(New KeyValuePair(Of String, Object)(Nombre, Valor))
        End While
        Ejecuta(W, Base, Valores(0).Value, Valores.Skip(2))
    End Sub

    ''' <summary>Runs the statement on PostgreSQL, each value as text of unknown type; replies with its rows or its error.</summary>
    Private Sub Ejecuta(W As BinaryWriter, Base As NpgsqlConnection, Sentencia As String, Valores As IEnumerable(Of KeyValuePair(Of String, Object)))
        Try
            ' The text runs as PostgreSQL, not T-SQL, and only ".dbo." is rewritten, so
            ' ZALRIZA.dbo.Acceso_FTP becomes ZALRIZA.Acceso_FTP, read as the schema.table
            ' zalriza.acceso_ftp.
            Using Orden As New NpgsqlCommand(Regex.Replace(Sentencia, "\.dbo\.", ".", RegexOptions.IgnoreCase), Base)
                For Each P As KeyValuePair(Of String, Object) In Valores
                    Orden.Parameters.Add(New NpgsqlParameter(P.Key, NpgsqlDbType.Unknown) With {.Value = If(P.Value Is Nothing, DBNull.Value, P.Value.ToString())})
                Next
                Using Lector As NpgsqlDataReader = Orden.ExecuteReader()
                    If Lector.FieldCount = 0 Then
                        Done(W, &H10, Lector.RecordsAffected)
                        Return
                    End If
                    Dim Entero(Lector.FieldCount - 1) As Boolean
                    W.Write(CByte(&H81)) : W.Write(CUShort(Lector.FieldCount))
                    For I As Integer = 0 To Lector.FieldCount - 1
                        ' Columns go out as 4-byte INTN when int or smallint, and as NVARCHAR text
                        ' otherwise, so dates or bigints reach SqlClient as strings. SQL Server
                        ' sends each column's own type.
                        Entero(I) = Lector.GetFieldType(I) Is GetType(Integer) OrElse Lector.GetFieldType(I) Is GetType(Short)
                        W.Write(0) : W.Write(CUShort(1))
                        If Entero(I) Then
                            W.Write({&H26, 4})
                        Else
                            W.Write(CByte(&HE7)) : W.Write(CUShort(8000)) : W.Write(Colacion)
                        End If
                        W.Write(CByte(Lector.GetName(I).Length)) : W.Write(Lector.GetName(I).ToCharArray())
                    Next
                    Dim Filas As Long = 0
                    While Lector.Read()
                        W.Write(CByte(&HD1))
                        For I As Integer = 0 To Lector.FieldCount - 1
                            If Lector.IsDBNull(I) Then
                                If Entero(I) Then W.Write(CByte(0)) Else W.Write(CUShort(&HFFFF))
                            ElseIf Entero(I) Then
                                W.Write(CByte(4)) : W.Write(Convert.ToInt32(Lector.GetValue(I)))
                            Else
                                Dim Texto As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(Lector.GetValue(I)))
                                W.Write(CUShort(Texto.Length)) : W.Write(Texto)
                            End If
                        Next
                        Filas += 1
                    End While
                    Done(W, &H10, Filas)
                End Using
            End Using
        Catch ex As NpgsqlException
            Dim Mensaje As Byte() = Encoding.Unicode.GetBytes(ex.Message)
            W.Write(CByte(&HAA)) : W.Write(CUShort(14 + Mensaje.Length))
            ' Every PostgreSQL error goes out as number 50000 with state 1 and class 16, not with
            ' SQL Server's own error numbers.
            W.Write(50000) : W.Write({1, 16}) : W.Write(CUShort(Mensaje.Length \ 2)) : W.Write(Mensaje) : W.Write({0, 0}) : W.Write(1)
            Done(W, 2, 0)
        End Try
    End Sub
End Module
