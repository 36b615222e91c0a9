' STAND-IN, NOT SQL SERVER. A small replacement for Microsoft SQL Server and its Browser service,
' so that the installer can be run and tested on Linux, where no SQL Server can be had.
' - Browser, UDP 1434 on loopback: answers 0x02/0x03 with its instance, and 0x04 + name when the
'   name is its own instance.
' - TDS on a loopback TCP port: PRELOGIN (no encryption), LOGIN7 checked against its one login,
'   and SQL batches. CREATE DATABASE [x] makes the SQLite file x.db in its data folder, a leading
'   USE [x] switches to it, and the rest of the batch goes as it is to SQLite (Mono.Data.Sqlite).
' Arguments, each optional: --servidor localhost --instancia SQLEXPRESS --puerto 1433
'   --usuario sa --contrasenya VisionCredit.1 --datos datos
Module Programa

    Private ls_servidor As String = "localhost"
    Private ls_instancia As String = "SQLEXPRESS"
    Private li_puerto As Integer = 1433
    Private ls_usuario As String = "sa"
    Private ls_contrasenya As String = "VisionCredit.1"
    Private ls_datos As String = "datos"

    Private Const ai_puerto_navegador As Integer = 1434
    Private Const as_nombre_bd As String = "\[((?:[^\]]|\]\])+)\]"

    Sub Main(ByVal args As String())
        For li_i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(li_i)
                Case "--servidor" : ls_servidor = args(li_i + 1)
                Case "--instancia" : ls_instancia = args(li_i + 1)
                Case "--puerto" : li_puerto = CInt(args(li_i + 1))
                Case "--usuario" : ls_usuario = args(li_i + 1)
                Case "--contrasenya" : ls_contrasenya = args(li_i + 1)
                Case "--datos" : ls_datos = args(li_i + 1)
            End Select
        Next
        Directory.CreateDirectory(ls_datos)
        If Not File.Exists(Fichero_Bd("master")) Then SqliteConnection.CreateFile(Fichero_Bd("master"))

        Dim lu_navegador As New UdpClient(New IPEndPoint(IPAddress.Loopback, ai_puerto_navegador))
        Dim lt_escucha As New TcpListener(IPAddress.Loopback, li_puerto)
        lt_escucha.Start()
        Dim lh_navegador As New Thread(Sub() Navegador(lu_navegador))
        lh_navegador.IsBackground = True
        lh_navegador.Start()
        Console.WriteLine("SQL Server stand-in " & ls_servidor & "\" & ls_instancia & " on 127.0.0.1:" & li_puerto & ", data in " & Path.GetFullPath(ls_datos))

        Do
            Dim lc_cliente As TcpClient = lt_escucha.AcceptTcpClient()
            Dim lh_sesion As New Thread(Sub() Sesion(lc_cliente))
            lh_sesion.IsBackground = True
            lh_sesion.Start()
        Loop
    End Sub

    Private Function Fichero_Bd(ByVal as_bd As String) As String
        Return Path.Combine(ls_datos, as_bd & ".db")
    End Function

    ' SQL Server Browser: 0x02 (all instances), 0x03 (this server), 0x04 + name (one instance).
    Private Sub Navegador(ByVal au_navegador As UdpClient)
        ' The reply describes only this one instance, with a fixed version string, whereas the
        ' real Browser lists every instance installed on the machine.
        Dim ls_respuesta As String = "ServerName;" & ls_servidor & ";InstanceName;" & ls_instancia & _
            ";IsClustered;No;Version;16.0.1000.6;tcp;" & li_puerto & ";;"
        Dim lb_texto As Byte() = Encoding.ASCII.GetBytes(ls_respuesta)
        Dim lb_respuesta(lb_texto.Length + 2) As Byte
        lb_respuesta(0) = 5
        BitConverter.GetBytes(CUShort(lb_texto.Length)).CopyTo(lb_respuesta, 1)
        lb_texto.CopyTo(lb_respuesta, 3)
        Do
            Dim lo_origen As New IPEndPoint(IPAddress.Any, 0)
            Dim lb_peticion As Byte()
            Try
                lb_peticion = au_navegador.Receive(lo_origen)
            Catch ex As SocketException
                Continue Do
            End Try
            If lb_peticion.Length = 0 Then Continue Do
            Dim lb_responde As Boolean = lb_peticion(0) = 2 Or lb_peticion(0) = 3
            If lb_peticion(0) = 4 Then
                Dim ls_pedida As String = Encoding.ASCII.GetString(lb_peticion, 1, lb_peticion.Length - 1).TrimEnd(Chr(0))
                lb_responde = String.Equals(ls_pedida, ls_instancia, StringComparison.OrdinalIgnoreCase)
            End If
            If lb_responde Then au_navegador.Send(lb_respuesta, lb_respuesta.Length, lo_origen)
        Loop
    End Sub

    ' One TDS connection: PRELOGIN, LOGIN7, then SQL batches until the client leaves.
    Private Sub Sesion(ByVal ac_cliente As TcpClient)
        Dim ls_bd_login As String = "master"
        Dim ls_bd As String = ls_bd_login
        Dim lb_version As Byte() = {&H74, 0, 0, 4}
        Using ac_cliente
            Dim ln_red As NetworkStream = ac_cliente.GetStream()
            Do
                Dim li_tipo As Integer, li_estado As Integer
                Dim lb_mensaje As Byte() = Lee_Mensaje(ln_red, li_tipo, li_estado)
                If lb_mensaje Is Nothing Then Exit Do
                Dim lm_respuesta As New MemoryStream()
                Dim lw_respuesta As New BinaryWriter(lm_respuesta, Encoding.Unicode)
                Select Case li_tipo
                    Case &H12
                        Responde_Prelogin(lw_respuesta)
                    Case &H10
                        ' LOGIN7's TDS version comes little-endian; LOGINACK gives it back big-endian
                        lb_version = {lb_mensaje(7), lb_mensaje(6), lb_mensaje(5), lb_mensaje(4)}
                        Dim ls_login As String = Campo_Login(lb_mensaje, 40)
                        Dim ls_clave As String = Descifra_Clave(lb_mensaje)
                        If String.Equals(ls_login, ls_usuario, StringComparison.OrdinalIgnoreCase) And ls_clave = ls_contrasenya Then
                            Dim ls_pedida As String = Campo_Login(lb_mensaje, 68)
                            If ls_pedida <> "" Then ls_bd_login = ls_pedida
                            ls_bd = ls_bd_login
                            Token_LoginAck(lw_respuesta, lb_version)
                            Token_CambioBd(lw_respuesta, ls_bd)
                            Token_Done(lw_respuesta, 0, 0, lb_version)
                        Else
                            Token_Error(lw_respuesta, 18456, 14, "Login failed for user '" & ls_login & "'.", lb_version)
                            Token_Done(lw_respuesta, 2, 0, lb_version)
                        End If
                    Case &H1
                        If (li_estado And &H8) <> 0 Then ls_bd = ls_bd_login
                        ls_bd = Ejecuta_Lote(lw_respuesta, Texto_Lote(lb_mensaje), ls_bd, lb_version)
                    ' Any other message type, such as an RPC request or an attention, closes the
                    ' connection, unlike SQL Server, which answers them.
                    Case Else
                        Exit Do
                End Select
                Envia(ln_red, lm_respuesta.ToArray())
            Loop
        End Using
    End Sub

    ' Reads one TDS message (one or more packets up to the end-of-message bit); Nothing at the end.
    Private Function Lee_Mensaje(ByVal an_red As NetworkStream, ByRef ai_tipo As Integer, ByRef ai_estado As Integer) As Byte()
        Dim lm_mensaje As New MemoryStream()
        Dim lb_primero As Boolean = True
        Do
            Dim lb_cabecera As Byte() = Lee_Bytes(an_red, 8)
            If lb_cabecera Is Nothing Then Return Nothing
            If lb_primero Then
                ai_tipo = lb_cabecera(0)
                ai_estado = lb_cabecera(1)
                lb_primero = False
            End If
            Dim lb_datos As Byte() = Lee_Bytes(an_red, lb_cabecera(2) * 256 + lb_cabecera(3) - 8)
            If lb_datos Is Nothing Then Return Nothing
            lm_mensaje.Write(lb_datos, 0, lb_datos.Length)
            If (lb_cabecera(1) And 1) <> 0 Then Return lm_mensaje.ToArray()
        Loop
    End Function

    Private Function Lee_Bytes(ByVal an_red As NetworkStream, ByVal ai_cuantos As Integer) As Byte()
        Dim lb_datos(ai_cuantos - 1) As Byte
        Dim li_leidos As Integer = 0
        While li_leidos < ai_cuantos
            Dim li_n As Integer
            Try
                li_n = an_red.Read(lb_datos, li_leidos, ai_cuantos - li_leidos)
            Catch ex As IOException
                Return Nothing
            End Try
            If li_n = 0 Then Return Nothing
            li_leidos += li_n
        End While
        Return lb_datos
    End Function

    ' Sends a tabular result (type 4) in packets of at most 4096 bytes.
    Private Sub Envia(ByVal an_red As NetworkStream, ByVal ab_datos As Byte())
        Dim li_inicio As Integer = 0
        Do
            Dim li_largo As Integer = Math.Min(4088, ab_datos.Length - li_inicio)
            Dim lb_fin As Boolean = li_inicio + li_largo >= ab_datos.Length
            Dim lb_cabecera As Byte() = {4, CByte(If(lb_fin, 1, 0)), CByte((li_largo + 8) \ 256), CByte((li_largo + 8) Mod 256), 0, 0, 1, 0}
            an_red.Write(lb_cabecera, 0, 8)
            an_red.Write(ab_datos, li_inicio, li_largo)
            li_inicio += li_largo
            If lb_fin Then Exit Do
        Loop
    End Sub

    ' A LOGIN7 string field: its offset and length in characters at ai_posicion.
    Private Function Campo_Login(ByVal ab_login As Byte(), ByVal ai_posicion As Integer) As String
        Return Encoding.Unicode.GetString(ab_login, BitConverter.ToUInt16(ab_login, ai_posicion), 2 * BitConverter.ToUInt16(ab_login, ai_posicion + 2))
    End Function

    ' The client swaps each byte's nibbles and XORs it with 0xA5; this undoes both.
    Private Function Descifra_Clave(ByVal ab_login As Byte()) As String
        Dim li_inicio As Integer = BitConverter.ToUInt16(ab_login, 44)
        Dim lb_clave(2 * BitConverter.ToUInt16(ab_login, 46) - 1) As Byte
        For li_i As Integer = 0 To lb_clave.Length - 1
            Dim li_byte As Integer = ab_login(li_inicio + li_i) Xor &HA5
            lb_clave(li_i) = CByte(((li_byte And &HF) << 4) Or (li_byte >> 4))
        Next
        Return Encoding.Unicode.GetString(lb_clave)
    End Function

    ' The batch's text, UTF-16LE, after ALL_HEADERS when the client sends them (TDS 7.2 and later).
    Private Function Texto_Lote(ByVal ab_lote As Byte()) As String
        Dim li_inicio As Integer = 0
        If ab_lote.Length >= 4 AndAlso BitConverter.ToUInt32(ab_lote, 0) <= ab_lote.Length Then
            li_inicio = CInt(BitConverter.ToUInt32(ab_lote, 0))
        End If
        Return Encoding.Unicode.GetString(ab_lote, li_inicio, ab_lote.Length - li_inicio)
    End Function

    ' Runs one batch against the database as_bd and writes its answer; returns the database now in use.
    Private Function Ejecuta_Lote(ByVal aw_respuesta As BinaryWriter, ByVal as_sql As String, ByVal as_bd As String, ByVal ab_version As Byte()) As String
        ' Only a batch that is nothing but CREATE DATABASE with a bracketed name is caught here,
        ' unlike SQL Server, which also takes a plain name and further statements in the batch;
        ' any other form goes to SQLite as it stands.
        Dim lm_crea As Match = Regex.Match(as_sql, "^\s*CREATE\s+DATABASE\s+" & as_nombre_bd & "\s*;?\s*$", RegexOptions.IgnoreCase)
        If lm_crea.Success Then
            Dim ls_nueva As String = lm_crea.Groups(1).Value.Replace("]]", "]")
            If File.Exists(Fichero_Bd(ls_nueva)) Then
                Token_Error(aw_respuesta, 1801, 16, "Database '" & ls_nueva & "' already exists. Choose a different database name.", ab_version)
                Token_Done(aw_respuesta, 2, 0, ab_version)
            Else
                SqliteConnection.CreateFile(Fichero_Bd(ls_nueva))
                Token_Done(aw_respuesta, 0, 0, ab_version)
            End If
            Return as_bd
        End If

        ' USE is honoured only at the very start of a batch and only with a bracketed name, unlike
        ' SQL Server, which accepts it anywhere in a batch and with a plain name.
        Dim lm_use As Match = Regex.Match(as_sql, "^\s*USE\s+" & as_nombre_bd, RegexOptions.IgnoreCase)
        If lm_use.Success Then
            Dim ls_usada As String = lm_use.Groups(1).Value.Replace("]]", "]")
            If Not File.Exists(Fichero_Bd(ls_usada)) Then
                Token_Error(aw_respuesta, 911, 16, "Database '" & ls_usada & "' does not exist. Make sure that the name is entered correctly.", ab_version)
                Token_Done(aw_respuesta, 2, 0, ab_version)
                Return as_bd
            End If
            as_bd = ls_usada
            as_sql = as_sql.Substring(lm_use.Length)
        End If

        Dim li_filas As Integer = 0
        Try
            If as_sql.Trim() <> "" Then
                Using lc_conexion As New SqliteConnection("Data Source=" & Fichero_Bd(as_bd))
                    lc_conexion.Open()
                    Using lc_orden As New SqliteCommand(as_sql, lc_conexion)
                        li_filas = lc_orden.ExecuteNonQuery()
                    End Using
                End Using
            End If
            ' Every batch ends with a single DONE that carries a row count, and no column metadata
            ' or rows are ever sent, so a SELECT gives the client no result set, unlike SQL
            ' Server.
            Token_Done(aw_respuesta, &H10, Math.Max(li_filas, 0), ab_version)
        Catch ex As SqliteException
            ' Any SQLite failure becomes error 50000 with SQLite's own message, unlike SQL Server,
            ' which gives each error its own number and text.
            Token_Error(aw_respuesta, 50000, 16, ex.Message, ab_version)
            Token_Done(aw_respuesta, 2, 0, ab_version)
        End Try
        Return as_bd
    End Function

    Private Sub Responde_Prelogin(ByVal aw As BinaryWriter)
        ' VERSION, ENCRYPTION (2: not supported), INSTOPT, THREADID, MARS; offsets big-endian
        Dim lb_opciones As Byte()() = {New Byte() {16, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim li_offset As Integer = lb_opciones.Length * 5 + 1
        For li_i As Integer = 0 To lb_opciones.Length - 1
            aw.Write(New Byte() {CByte(li_i), CByte(li_offset \ 256), CByte(li_offset Mod 256), 0, CByte(lb_opciones(li_i).Length)})
            li_offset += lb_opciones(li_i).Length
        Next
        aw.Write(CByte(&HFF))
        For Each lb_opcion As Byte() In lb_opciones
            aw.Write(lb_opcion)
        Next
    End Sub

    Private Sub Token_LoginAck(ByVal aw As BinaryWriter, ByVal ab_version As Byte())
        Dim ls_programa As String = "SQL Server stand-in"
        aw.Write(CByte(&HAD))
        aw.Write(CUShort(1 + 4 + 1 + 2 * ls_programa.Length + 4))
        aw.Write(CByte(1))
        aw.Write(ab_version)
        Escribe_BVarchar(aw, ls_programa)
        aw.Write(New Byte() {16, 0, 0, 0})
    End Sub

    Private Sub Token_CambioBd(ByVal aw As BinaryWriter, ByVal as_bd As String)
        aw.Write(CByte(&HE3))
        aw.Write(CUShort(1 + 1 + 2 * as_bd.Length + 1))
        aw.Write(CByte(1))
        Escribe_BVarchar(aw, as_bd)
        aw.Write(CByte(0))
    End Sub

    ' Row count and line number are wider from TDS 7.2 on.
    Private Sub Token_Done(ByVal aw As BinaryWriter, ByVal ai_estado As Integer, ByVal ai_filas As Integer, ByVal ab_version As Byte())
        aw.Write(CByte(&HFD))
        aw.Write(CUShort(ai_estado))
        aw.Write(CUShort(0))
        If ab_version(0) >= &H72 Then aw.Write(CLng(ai_filas)) Else aw.Write(ai_filas)
    End Sub

    Private Sub Token_Error(ByVal aw As BinaryWriter, ByVal ai_numero As Integer, ByVal ai_clase As Integer, ByVal as_mensaje As String, ByVal ab_version As Byte())
        Dim li_linea As Integer = If(ab_version(0) >= &H72, 4, 2)
        aw.Write(CByte(&HAA))
        aw.Write(CUShort(4 + 1 + 1 + 2 + 2 * as_mensaje.Length + 1 + 2 * ls_servidor.Length + 1 + li_linea))
        aw.Write(ai_numero)
        aw.Write(CByte(1))
        aw.Write(CByte(ai_clase))
        aw.Write(CUShort(as_mensaje.Length))
        aw.Write(Encoding.Unicode.GetBytes(as_mensaje))
        Escribe_BVarchar(aw, ls_servidor)
        aw.Write(CByte(0))
        aw.Write(New Byte(li_linea - 1) {})
    End Sub

    Private Sub Escribe_BVarchar(ByVal aw As BinaryWriter, ByVal as_texto As String)
        aw.Write(CByte(as_texto.Length))
        aw.Write(Encoding.Unicode.GetBytes(as_texto))
    End Sub

End Module
