Imports System.IO
Imports System.Data.SqlClient

Public Class Frm_Inicio
    ''' <summary>
    ''' Tracks which language the UI labels currently show. It starts True to match Frm_Inicio_Load,
    ''' which shows the Spanish tab control, and But_idioma_Click flips it on each press.
    ''' </summary>
    Dim lb_espanyol As Boolean = True

    ''' <summary>
    ''' Serves as the default database name in three ways: as the prefix of the timestamped name
    ''' built at load, as the fallback when Txt_bd is empty at install time, and as the part of that
    ''' name that the ini DSN and the ODBC DSN carry through Txt_bd.
    ''' </summary>
    Private Const as_base_datos As String = "sc_essentials"
    Private Const as_carpeta_recursos As String = "recursos"
    ''' <summary>
    ''' Together with as_carpeta_recursos this names the source tree copied to the install folder:
    ''' &lt;installer exe folder&gt;\recursos\VisionCredit.
    ''' </summary>
    Private Const as_carpeta_aplicacion As String = "VisionCredit"
    Private Const as_aplicacion As String = "g2sc.exe"
    Private Const as_ico_aplicacion As String = "g2sc.ico"
    Private Const as_comercial_aplicacion As String = "VisionCredit"
    Private Const as_carpeta_ejecutor As String = "ejecutor"
    ''' <summary>
    ''' The package is run through msiexec from &lt;installer exe folder&gt;\recursos\ejecutor\ by
    ''' Sub_EjecutaInstaladorSybase.
    ''' </summary>
    Private Const as_ejecutor As String = "PBCLTRT90.msi"
    ''' <summary>
    ''' Concatenated with as_comercial_aplicacion without a separator, giving "C:\VisionCredit" when
    ''' the directory box is left empty.
    ''' </summary>
    Private Const as_carpeta_defecto As String = "C:\"
    Private Const as_fichero_ini As String = "g2sc.ini"
    ''' <summary>
    ''' The help address and its scheme prefix are written to the ini as two separate keys,
    ''' ruta_ayuda and ruta_ayuda_prefijo.
    ''' </summary>
    Private Const as_direccion_ayuda As String = "www.ayudaprograma.example/manual/"
    Private Const as_prefijo_ayuda As String = "http://"

    ''' <summary>
    ''' Request codes for SQLConfigDataSource's fRequest argument; among them only ODBC_ADD_SYS_DSN
    ''' is passed, so DSNs are registered machine-wide rather than per user.
    ''' </summary>
    Private Const ODBC_ADD_DSN As Integer = 1
    Private Const ODBC_CONFIG_DSN As Integer = 2
    Private Const ODBC_REMOVE_DSN As Integer = 3
    Private Const ODBC_ADD_SYS_DSN As Integer = 4
    ''' <summary>
    ''' Passed as the parent window handle, so the ODBC installer call gets no owner window for any
    ''' dialog.
    ''' </summary>
    Private Const vbAPINull As Long = 0

    ''' <summary>
    ''' Binds the wide-character entry point of the ODBC installer library, so the driver name and
    ''' the null-separated attribute list are marshalled as UTF-16 strings.
    ''' </summary>
    Private Declare Unicode Function SQLConfigDataSource Lib "ODBCCP32.dll" Alias "SQLConfigDataSourceW" (ByVal hwndParent As IntPtr, _
        ByVal fRequest As Integer, <MarshalAs(UnmanagedType.LPWStr)> ByVal lpszDriver As String, _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal lpszAttributes As String) As Long

    Private Sub But_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim intResult As Int32 = 0

        Dim s As String = Diagnostics.Process.GetCurrentProcess.MainModule.FileName
    End Sub

    ''' <summary>
    ''' Builds the list shown in CBox_Instancia: one entry per SQL Server that answers the
    ''' enumeration, as either the bare server name or server plus instance.
    ''' </summary>
    Private Function instanciasInstaladas() As List(Of String)
        Dim l_instancias = New List(Of String)

        Dim servercomp As String = ""

        Dim servers As System.Data.DataTable
        ' The shared enumerator queries the network, so the rows depend on which servers respond;
        ' when none do, the loop is skipped and an empty list is returned.
        Dim instances As System.Data.Sql.SqlDataSourceEnumerator = System.Data.Sql.SqlDataSourceEnumerator.Instance
        servers = instances.GetDataSources()

        If servers.Rows.Count > 0 Then

            For Each row As DataRow In servers.Rows
                If String.IsNullOrEmpty(row("InstanceName").ToString()) Then
                    servercomp = row("ServerName").ToString()
                Else
                    ' In Visual Basic "\\" is two literal backslashes, so server PC1 with instance
                    ' SQLEXPRESS becomes "PC1\\SQLEXPRESS"; Sub_Creabd and Sub_Creaodbc collapse
                    ' the pair back to one backslash before connecting.
                    servercomp = row("ServerName") & "\\" & row("InstanceName")
                End If
                l_instancias.Add(servercomp)
            Next

        End If

        Return l_instancias

    End Function

    ''' <summary>
    ''' Writes each discovered server name to the console and then blocks on Console.ReadKey; it
    ''' always returns "xxx", whatever the enumeration finds.
    ''' </summary>
    Private Function instanciasInstaladas2() As String

        Dim servercomp As String = "xxx"
        Dim dataRows As DataRow()

        Dim servers As System.Data.DataTable
        Dim instances As System.Data.Sql.SqlDataSourceEnumerator = System.Data.Sql.SqlDataSourceEnumerator.Instance
        servers = instances.GetDataSources()
        ' A Select with an empty filter returns every row of the table.
        dataRows = servers.Select("")
        For Each row As DataRow In dataRows
            Console.WriteLine(row("ServerName"))
        Next
        Console.WriteLine("Press any key to continue.")
        Console.ReadKey()


        Return servercomp

    End Function


    ''' <summary>
    ''' Prepares the form: it hides the database-name field, fills the instance list, proposes a
    ''' unique database name and a folder under My Documents, and starts with the Spanish page
    ''' visible.
    ''' </summary>
    Private Sub Frm_Inicio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Txt_bd.Visible = False
        Lbl_bd.Visible = False
        ' Binding the list as DataSource fills Items; a count of 0 means no server answered, and
        ' the combo then stays editable text for the user to type an instance.
        CBox_Instancia.DataSource = instanciasInstaladas()
        If CBox_Instancia.Items.Count = 0 Then
            RTB_PI.Text = RTB_PI.Text & Chr(13) & "No dispone de una instalación de Microsoft SQL Server. Instale Microsoft SQL SERVER." & Chr(13) & "Si dispone de ella ya instalda, teclee la instancia SQL, ejemplo LOCALHOST\SQLEXPREES "
            RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & "You do not have a Microsoft SQL Server installation. Please install Microsoft SQL SERVER." & Chr(13) & "If you have already installed it, type the SQL instance, example LOCALHOST \ SQLEXPREESES "
            RTB_PI.Refresh()
            RTB_PI_ING.Refresh()
        End If

        ' Hour, minute and second are appended without zero padding; at 14:05:09 the name is
        ' "sc_essentials1459". This name also becomes the ODBC DSN and the ini DSN.
        Txt_bd.Text = as_base_datos & Date.Now.Hour & Date.Now.Minute & Date.Now.Second

        ' The shell object is late-bound through COM; SpecialFolders("MyDocuments") returns the
        ' user's documents path, and the default install folder is that path plus \VisionCredit.
        Dim WshShell As Object = CreateObject("WScript.Shell")
        Dim MyDoc As String = ""
        MyDoc = WshShell.SpecialFolders("MyDocuments")
        Txt_directorio.Text = MyDoc & "\VisionCredit"

        Tbc_esp.Visible = True
        Tbc_ing.Visible = False

    End Sub

    ''' <summary>
    ''' Returns the part of a path before its last "\", ":" or "/", without the separator.
    ''' "D:\setup\inst.exe" scans back to index 8 and yields "D:\setup".
    ''' </summary>
    Private Function Saca_Directorio(ByVal as_entrada As String) As String

        Saca_Directorio = ""
        Dim li_longitud As Integer = 0
        Dim li_rastrear As Integer = 0
        Dim ls_car As String = ""

        li_longitud = as_entrada.Length

        li_rastrear = li_longitud - 1
        ' Index 0 is never examined, so with no separator after the first character the loop ends
        ' at 0 and the result is an empty string.
        While (li_rastrear >= 1)
            ls_car = as_entrada.Substring(li_rastrear, 1)
            If (ls_car.Equals("\") Or ls_car.Equals(":") Or ls_car.Equals("/")) Then
                Exit While
            End If
            li_rastrear = li_rastrear - 1
        End While

        ' An empty input skips Substring entirely; a one-character input reaches Substring(0, 0)
        ' and also gives "".
        If (as_entrada.Length = 0) Then
            Saca_Directorio = ""
        Else
            Saca_Directorio = as_entrada.Substring(0, li_rastrear)
        End If


    End Function

    ''' <summary>
    ''' Like Saca_Directorio, but only a backslash ends the backward scan, so "C:\A\B" gives "C:\A"
    ''' while a "/" is kept as part of the name.
    ''' </summary>
    Private Function Sube_Directorio(ByVal as_entrada As String) As String

        Sube_Directorio = ""
        Dim li_longitud As Integer = 0
        Dim li_rastrear As Integer = 0
        Dim ls_car As String = ""

        li_longitud = as_entrada.Length

        li_rastrear = li_longitud - 1
        While (li_rastrear >= 1)
            ls_car = as_entrada.Substring(li_rastrear, 1)
            If (ls_car.Equals("\")) Then
                Exit While
            End If
            li_rastrear = li_rastrear - 1
        End While

        Sube_Directorio = as_entrada.Substring(0, li_rastrear)

    End Function

    ''' <summary>
    ''' Runs one batch on the given connection. It opens the connection, executes, closes, and
    ''' returns ExecuteNonQuery's affected-row count.
    ''' </summary>
    Private Function Ejecuta_Sql(ByVal cnn As SqlClient.SqlConnection, ByVal as_sql As String) As Integer

        Dim filas As Integer = 0

        ' The connection must be closed on entry, since Open on an open connection throws. If
        ' ExecuteNonQuery throws, Close is skipped and the caller's handler has to close it.
        cnn.Open()
        Dim cmd As SqlCommand = New SqlCommand(as_sql, cnn)
        filas = cmd.ExecuteNonQuery()
        cnn.Close()

        Return filas

    End Function

    ''' <summary>
    ''' Creates the database named in Txt_bd on the chosen instance, then its tables and seed rows,
    ''' logging progress in both language boxes.
    ''' </summary>
    Private Sub Sub_Creabd()

        RTB_PI.Text = RTB_PI.Text & Chr(13) & "Creando la base de datos ...."
        RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & "Creating the database ...."
        RTB_PI.Refresh()
        RTB_PI_ING.Refresh()

        Dim cnn As SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand

        '           CREAMOS BASE DE DATOS

        Dim lcsb_conexion As New SqlClient.SqlConnectionStringBuilder()
        ' Undoes the doubled backslash that instanciasInstaladas puts in its entries, so
        ' "PC1\\SQLEXPRESS" becomes "PC1\SQLEXPRESS" before it is used as the data source.
        lcsb_conexion.DataSource = Replace$(CBox_Instancia.Text, "\\", "\")
        ' Uses SQL Server authentication with the typed credentials. The initial catalog is master
        ' because the target database does not exist until the CREATE below runs.
        lcsb_conexion.UserID = Txt_usuario.Text
        lcsb_conexion.Password = Txt_contrasenya.Text
        lcsb_conexion.InitialCatalog = "master"
        cnn = New SqlClient.SqlConnection(lcsb_conexion.ConnectionString)

        ' Doubling any "]" keeps the name valid inside the bracketed identifier: a typed name a]b
        ' is sent as [a]]b].
        Dim ls_nombre_bd As String = Replace(Txt_bd.Text, "]", "]]")

        Dim ls_sql As String
        ls_sql = "CREATE DATABASE [" & ls_nombre_bd & "]"
        cmd = New SqlCommand(ls_sql, cnn)

        Dim ls_tablas As String = ""
        Dim ls_use As String = ""

        ' A single handler covers every statement, so the first failure skips all later tables and
        ' inserts. Objects created before it remain in the new database.
        Try
            ' CREATE DATABASE is run with an explicit Open and Close, and the connection is closed
            ' again before Ejecuta_Sql, which opens the connection itself.
            cnn.Open()
            cmd.ExecuteNonQuery()
            cnn.Close()

            RTB_PI.Text = RTB_PI.Text & " Base de datos creada CORRECTA."
            RTB_PI_ING.Text = RTB_PI_ING.Text & " Database created correctly."
            RTB_PI.Refresh()
            RTB_PI_ING.Refresh()

            ' Each later batch runs on a freshly opened connection whose initial catalog is
            ' master, so every statement carries this USE prefix to target the new database.
            ls_use = " USE  [" & ls_nombre_bd & "]      "

            '           CREAMOS LA ESTRUCTURAS

            ls_tablas = ls_use & vbTab & " CREATE TABLE  [menus] (codigo  CHAR(25) NOT NULL, " & _
                " adaptacion  CHAR(20) NOT NULL, " & _
                "usuario  CHAR(8) NOT NULL, " & _
                "numero  integer NOT NULL, " & _
                "titulo  CHAR(80) NOT NULL, " & _
                " comando  CHAR(240) NOT NULL, " & _
                "terminal  CHAR(15) NOT NULL, " & _
                "imagen SMALLINT, " & _
                "imagen_sel SMALLINT, " & _
                "ejecutable  CHAR(1) )     "

            ' The menus table is created empty; no rows are seeded for it here.
            Call Ejecuta_Sql(cnn, ls_tablas)

            ls_tablas = ls_use & vbTab & " CREATE TABLE  [gconfig] (                     cempr  CHAR(5) NOT NULL, " & _
            "nivel  integer NOT NULL, " & _
            "cocda  integer NOT NULL, " & _
            "orden  integer NOT NULL, " & _
            "carea  CHAR(3) NOT NULL, " & _
            "clacf  CHAR(10) NOT NULL,descf  CHAR(80),valcf  CHAR(15) NOT NULL,funcf  CHAR(255),maniv  CHAR(1) NOT NULL) "

            Call Ejecuta_Sql(cnn, ls_tablas)

            ls_tablas = ls_use & " CREATE TABLE  [s_param] ( version  CHAR(10),ind_cam_int  CHAR(1) NOT NULL, " & _
            "ind_liq_int  CHAR(1) NOT NULL," & _
            "ind_cob_pre  CHAR(1),ind_cuadr  CHAR(1) NOT NULL," & _
            "ind_talon  CHAR(1),lim_ant_val  integer NOT NULL," & _
            "lim_pos_val  integer NOT NULL," & _
            " tal_pendi  integer NOT NULL," & _
            "tip_extra  CHAR(1)," & _
            "tip_libre  CHAR(1)," & _
            "libre_ccc  CHAR(1)," & _
            "libre_literal  CHAR(80)," & _
            "  col_venta  integer," & _
            "ini_sepiv  integer NOT NULL," & _
            " fin_sepiv  integer NOT NULL," & _
            " dir_trans  CHAR(250)," & _
            " dir_conta  CHAR(50)," & _
            " dir_tracon  CHAR(250)," & _
            " empr_conta  integer," & _
            " ndir_conta  integer," & _
            " ind_formu  CHAR(1)," & _
            " ope_tal_ve1  integer," & _
            " ope_tal_ve2  integer," & _
            " ope_tal_ve3  integer," & _
            " ope_tal_tr1  integer," & _
            " ope_tal_tr2  integer," & _
            " ope_tal_tr3  integer," & _
            " ope_tal_ca1  integer," & _
            "  ope_tal_ca2  integer," & _
            " ope_tal_ca3  integer," & _
            " ope_trans1  integer," & _
            " ope_trans2  integer," & _
            " ope_trans3  integer," & _
            " ope_trasp1  integer," & _
            " ope_trasp2  integer," & _
            " ope_trasp3  integer," & _
            " ope_sepiv1  integer," & _
            " ope_sepiv2  integer," & _
            " ope_sepiv3  integer," & _
            " ope_iberd1  integer," & _
            "ope_iberd2  integer," & _
            " ope_iberd3  integer," & _
            " ope_telef1  integer," & _
            " ope_telef2  integer," & _
            " ope_telef3  integer," & _
            " ope_egeva1  integer," & _
            " ope_egeva2  integer," & _
            " ope_egeva3  integer," & _
            " ope_petic1  integer," & _
            " ope_petic2  integer," & _
            " ope_petic3  integer," & _
            " ope_ayunt1  integer," & _
            " ope_ayunt2  integer," & _
            " ope_ayunt3  integer," & _
            " ope_aedit1  integer," & _
            " ope_aedit2  integer," & _
            " ope_aedit3  integer," & _
            " ope_comer1  integer," & _
            " ope_comer2  integer," & _
            " ope_comer3  integer," & _
            " xerox  CHAR(1)," & _
            " nombre_xerox  CHAR(10), " & _
            " detban  CHAR(1)," & _
            " ope_tal_no1  integer," & _
            " ope_tal_no2  integer," & _
            " ope_tal_no3  integer," & _
            " trunca  CHAR(4)," & _
            " tip_presen  CHAR(1)," & _
            " tip_cargo  CHAR(1)," & _
            " tip_transfer  CHAR(1)," & _
            " tip_certi  CHAR(1)," & _
            " tip_carta  CHAR(1)," & _
            " tip_ctas  CHAR(1)," & _
            " tip_talon  CHAR(1)" & _
            " )"

            Call Ejecuta_Sql(cnn, ls_tablas)

            ' The values are positional and must follow the column order of s_param above. For
            ' example, the 15th and 16th values set ini_sepiv=50000000 and fin_sepiv=59999999, and
            ' the 17th sets dir_trans='transac.log'. Adding a column to the CREATE requires a
            ' value in the same position here.
            ls_tablas = ls_use & "  insert into s_param            values ('0000000000','N','G','T','N','N',10,10,4,'1','1','0','',19,50000000,59999999,'transac.log','contagex.dbs','',1,1,'S',968,0,0,256,0,0,3,0,0,974,989,0,201,0,0,0,0,0,0,0,0,935,0,0,978,0,0,0,0,0,209,0,0,941,0,0,0,0,0,'N','XEROX_4517','N',940,0,0,'1','1','1','1','1','1','1','') "
            Call Ejecuta_Sql(cnn, ls_tablas)

            ls_tablas = ls_use & " CREATE TABLE  [s_termi] (cod_termi  CHAR(8) NOT NULL," & _
            "nombre  CHAR(30)," & _
            "imp_norma  CHAR(15), " & _
            "imp_spool  CHAR(15)," & _
            "imp_formu  CHAR(15)," & _
            "ind_libre  CHAR(1)," & _
            "imp_libre  CHAR(20)," & _
            "dev_libre  CHAR(8)," & _
            "libre_modelo  CHAR(20)," & _
            "libre_baudios  integer," & _
            "libre_paridad  CHAR(1)," & _
            "libre_data  CHAR(1)," & _
            "libre_para  CHAR(1)," & _
            "cod_emple  integer," & _
            "fec_traba  DATETIME," & _
            " ult_num_sec  integer NOT NULL," & _
            " ult_num_ope  integer NOT NULL," & _
            " ind_impre  CHAR(1)," & _
            " ind_dispe  CHAR(1)," & _
            " dispe_envio  CHAR(250)," & _
            " dispe_recibe  CHAR(250)," & _
            " dispe_para_antes  CHAR(1)," & _
            "dispe_para_despues  CHAR(1)," & _
            " dispe_alarma  CHAR(1)," & _
            " dispe_balance  CHAR(1)," & _
            " dispe_moneda  CHAR(3) ) "
            Call Ejecuta_Sql(cnn, ls_tablas)

            ' Positional values for s_terminal: '850' sets imp_libre='VENTANILLA',
            ' libre_baudios=9600, cod_emple and fec_traba NULL, and starts both ult_num_sec and
            ' ult_num_ope at 850000000. The terminal codes 850, 950 and 960 match the user codes
            ' inserted into usuarios.
            ls_tablas = ls_use & " insert into s_termi            values ('850','MOSTRADOR SEPA','','','','','VENTANILLA','ttya1','OLIVETTI',9600,'N','8','1',null,null,850000000,850000000,'','N','','','','','','','') "
            Call Ejecuta_Sql(cnn, ls_tablas)

            ls_tablas = ls_use & " insert into s_termi            values ('950','MOSTRADOR 1 ESSENTIALS ','','','','','VENTANILLA','ttya1','OLIVETTI',9600,'N','8','1',null,null,950000000,950000000,'','N','','','','','','','') "
            Call Ejecuta_Sql(cnn, ls_tablas)

            ' The '960' row starts its sequence counters at 950000000, the same values as terminal
            ' '950'.
            ls_tablas = ls_use & " insert into s_termi            values ('960','ENGLISH 2 ESSENTIALS ','','','','','VENTANILLA','ttya1','OLIVETTI',9600,'N','8','1',null,null,950000000,950000000,'','N','','','','','','','') "
            Call Ejecuta_Sql(cnn, ls_tablas)


            ls_tablas = ls_use & " CREATE TABLE  [usuarios] ( usuario  CHAR(8) NOT NULL," & _
            " nombre  CHAR(40) NOT NULL," & _
            "prioridad  integer NOT NULL," & _
            "clave  CHAR(30)," & _
            "idioma  CHAR(3) NOT NULL," & _
            "auditar  CHAR(1)," & _
            "cperfil  CHAR(15) NOT NULL," & _
            "grupo  CHAR(15)," & _
            "tipo  CHAR(1)," & _
            "cron  CHAR(1)," & _
            "fcron  DATETIME," & _
            "cambiar  CHAR(1)," & _
            "diascad  integer, " & _
            " caducid DATETIME) "

            Call Ejecuta_Sql(cnn, ls_tablas)

            ' The cperfil 'usuario' matches the profile seeded into gperfil below. The empty
            ' strings given for the DATETIME columns fcron and caducid are converted by SQL Server
            ' to its base date.
            ls_tablas = ls_use & " insert into usuarios           values ('850','USUARIO SEPA',55,'','ESP','N','usuario','','A','','','S',0,'') "
            Call Ejecuta_Sql(cnn, ls_tablas)

            ls_tablas = ls_use & " insert into usuarios           values ('950','DIRECTOR ADMON.',55,'','ESP','N','usuario','','A','','','S',0,'') "
            Call Ejecuta_Sql(cnn, ls_tablas)

            ' This user differs from '950' in its idioma value, 'ENG' instead of 'ESP'.
            ls_tablas = ls_use & " insert into usuarios           values ('960','ENGLISH DIRECTOR',55,'','ENG','N','usuario','','A','','','S',0,'') "
            Call Ejecuta_Sql(cnn, ls_tablas)


            '                       GPERFIL
            ls_tablas = ls_use & " CREATE TABLE  [gperfil] ( cperfil  CHAR(15), dperfil  CHAR(40) ) "
            Call Ejecuta_Sql(cnn, ls_tablas)

            ls_tablas = ls_use & "  insert into gperfil            values ('usuario','Usuario normal') "
            Call Ejecuta_Sql(cnn, ls_tablas)

            ls_tablas = ls_use & " CREATE TABLE  [gacces] (flag_01  CHAR(1)) "
            Call Ejecuta_Sql(cnn, ls_tablas)


            '                       GEMPRES
            ls_tablas = ls_use & " CREATE TABLE  [gempres] (cempr  CHAR(5) NOT NULL," & _
            "dempr  CHAR(40) NOT NULL," & _
            "razso  CHAR(40) NOT NULL, " & _
            "direm  CHAR(40) NOT NULL," & _
            " cpais  CHAR(3) NOT NULL,cpost  CHAR(6) NOT NULL, " & _
            " pobem  CHAR(40) NOT NULL," & _
            " proem  CHAR(40) NOT NULL," & _
            " paiem  CHAR(40) NOT NULL," & _
            " nifem  CHAR(15) NOT NULL," & _
            " cjera  CHAR(10)," & _
            " empcont  CHAR(15)," & _
            " soccart  CHAR(5)," & _
            " cpersle1  CHAR(20),  " & _
            " cargre1  CHAR(20)," & _
            " cpersle2  CHAR(20)," & _
            " cargre2  CHAR(20)" & _
            " )   "

            Call Ejecuta_Sql(cnn, ls_tablas)

            ' Company code '1' is the one the ini names with Empresa_defecto = 1.
            ls_tablas = ls_use & "insert into gempres values ('1','dir','ff','ff','dd','dd','dd','dd','dd','dd','dd','dd','dd','dd','dd','dd','ddd') "
            Call Ejecuta_Sql(cnn, ls_tablas)


            '   INIT SECUENCIA DEFAULT GLOBALES data gesman
            ls_tablas = ls_use & " CREATE TABLE  [s_deleg] (cod_deleg  integer,nombre  CHAR(30), domicilio  CHAR(50),  complemento CHAR(40) , cod_munic char(6) , cod_posta  CHAR(6), cod_pais CHAR(2),  cod_local CHAR(1), telefono  CHAR(15), fax  CHAR(15), e_direccion char(40) ) "
            Call Ejecuta_Sql(cnn, ls_tablas)

            ' Seeds delegation/office 1. s_apert below is created without rows.
            ls_tablas = ls_use & " insert into s_deleg            values (1,'OFICINA 1','C IMAGINADA','COMPLEMENTO', '123456', '99999','ES','A', '999999999','999999999','e_direccion') "
            Call Ejecuta_Sql(cnn, ls_tablas)

            '   INIT SECUENCIA DEFAULT GLOBALES data gesman, deberia crearse al apertura de cada oficina

            ls_tablas = ls_use & " CREATE TABLE  [s_apert] (cod_termi  CHAR(8) NOT NULL," & _
            "cod_emple  integer NOT NULL," & _
            "cod_ofici  integer NOT NULL," & _
            "fec_traba  DATETIME NOT NULL," & _
            "saldo_act  decimal(20,2) NOT NULL," & _
            "saldo_ant  decimal(20,2) NOT NULL)   "
            ' The s_asica and s_aside tables that follow are also created empty.
            Call Ejecuta_Sql(cnn, ls_tablas)

            '                       S_ASICA
            ls_tablas = ls_use & " CREATE TABLE  [s_asica] (cod_asien  integer NOT NULL," & _
            "des_asien  CHAR(25)," & _
            "ind_conta  CHAR(1)) "
            Call Ejecuta_Sql(cnn, ls_tablas)

            ls_tablas = ls_use & " CREATE TABLE  [s_aside] ( cod_asien  integer NOT NULL," & _
            "linea  integer NOT NULL," & _
            "deb_hab  CHAR(1) NOT NULL," & _
            "cuenta  CHAR(15) NOT NULL," & _
            "concepto  CHAR(3)," & _
            "contrapar  CHAR(15)," & _
            "des_apunt  CHAR(20))  "
            Call Ejecuta_Sql(cnn, ls_tablas)

        Catch ex As Exception
            RTB_PI.Text = RTB_PI.Text & Chr(13) & "ERROR al crear la base de datos " & ex.Message
            RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & "ERROR when creating the database " & ex.Message
            RTB_PI_ING.Refresh()
            RTB_PI.Refresh()
            ' Closes the connection when a failure happens while it is open, for example inside
            ' CREATE DATABASE or inside Ejecuta_Sql between Open and Close.
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' First install step: copies the application tree bundled beside the installer into the chosen
    ''' install folder.
    ''' </summary>
    Private Sub Sub_EjecutaInstaladorGescredito()

        ' Assigns rather than appends, so each run's log starts with this line.
        RTB_PI.Text = "Ejecutando instalación VisionCredit Essentials..."
        RTB_PI_ING.Text = "Running installation VisionCredit Essentials..."
        RTB_PI_ING.Refresh()

        Dim ls_directorio As String
        Dim ls_origen As String = Application.ExecutablePath

        ls_directorio = Saca_Directorio(ls_origen)
        ' For an installer at "D:\setup\inst.exe" the source becomes
        ' "D:\setup\recursos\VisionCredit".
        ls_directorio = ls_directorio & "\" & as_carpeta_recursos & "\" & as_carpeta_aplicacion

        Dim ls_destino As String = Txt_directorio.Text

        Try
            ' Copies recursively with overwrite on, so files already in the target folder are
            ' replaced. Any exception is reported, and the install continues with the next step.
            DirectoryCopy(ls_directorio, ls_destino, True, True)
            RTB_PI.Text = RTB_PI.Text & Chr(13) & as_comercial_aplicacion & " Essentials copiado ejecutables CORRECTO."
            RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & as_comercial_aplicacion & " Essentials copying correct executable."
            RTB_PI.Refresh()
            RTB_PI_ING.Refresh()
        Catch ex As Exception
            RTB_PI.Text = RTB_PI.Text & Chr(13) & as_comercial_aplicacion & " Essentials copiado ERROR. " & ex.Message
            RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & as_comercial_aplicacion & " Essentials copy ERROR. " & ex.Message
            RTB_PI.Refresh()
            RTB_PI_ING.Refresh()
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Launches the bundled MSI through msiexec and logs the path it tried.
    ''' </summary>
    Private Sub Sub_EjecutaInstaladorSybase()

        RTB_PI.Text = RTB_PI.Text & Chr(13) & "Ejecutando Instalador sybase...                     "
        RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & "Running insaller sybase...                     "
        RTB_PI.Refresh()
        RTB_PI_ING.Refresh()

        Dim ls_origen As String = Application.ExecutablePath

        Dim ls_ejecutorsybase As String = ""

        ls_ejecutorsybase = Saca_Directorio(ls_origen)
        ls_ejecutorsybase = ls_ejecutorsybase & "\" & as_carpeta_recursos & "\" & as_carpeta_ejecutor & "\" & as_ejecutor

        RTB_PI.Text = RTB_PI.Text & Chr(13) & ls_ejecutorsybase
        RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & ls_ejecutorsybase
        RTB_PI.Refresh()
        RTB_PI_ING.Refresh()

        Try
            ' Shell starts msiexec without waiting for it, so the "end" messages below appear as
            ' soon as the process is launched, not when the MSI finishes. Only a failure to start
            ' the process reaches the Catch.
            Shell("msiexec /i """ & ls_ejecutorsybase & """")
            RTB_PI.Text = RTB_PI.Text & " Fin de instalado Sybase."
            RTB_PI_ING.Text = RTB_PI_ING.Text & " End of installed Sybase."
            RTB_PI.Refresh()
            RTB_PI_ING.Refresh()
        Catch ex As Exception
            RTB_PI.Text = RTB_PI.Text & Chr(13) & ls_ejecutorsybase & "ERROR al instalar motor Sybase                    "
            RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & ls_ejecutorsybase & "ERROR to install motor Sybase                    "
            RTB_PI.Refresh()
            RTB_PI_ING.Refresh()
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Writes g2sc.ini into the install folder. The file has a database section holding the ODBC
    ''' connect string and a [Configuracion] section that points back to it.
    ''' </summary>
    Private Sub Sub_Creaini()

        RTB_PI.Text = RTB_PI.Text & Chr(13) & "Creando fichero configuracion inicial..."
        RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & "Creating initial configuration file..."
        RTB_PI.Refresh()
        RTB_PI_ING.Refresh()

        Dim ls_linea As String = ""
        Dim ls_cadena As String = ""

        Try
            ' Makes sure the folder exists before the writer creates the file. The StreamWriter
            ' replaces any existing g2sc.ini.
            Call Crea_Directorio(Txt_directorio.Text)

            ls_linea = Txt_directorio.Text & "\" & as_fichero_ini

            Using objWriter As New System.IO.StreamWriter(ls_linea)


                ls_cadena = " [BD_G2SC_ESSENTIALS] "
                objWriter.WriteLine(ls_cadena)
                ls_cadena = " DBMS =  ""ODBC"""
                objWriter.WriteLine(ls_cadena)
                ls_cadena = " Lock = ""RU"""
                objWriter.WriteLine(ls_cadena)
                ' The DSN here is Txt_bd.Text, the same name AddSystemDSN registers. The UID and
                ' PWD values are the user name and password typed on the form.
                ls_cadena = " dbParm = "" ConnectString='DSN=" & _
                    Txt_bd.Text & ";UID=" & _
                    Txt_usuario.Text & ";PWD=" & _
                    Txt_contrasenya.Text & ";trusted_connection=No'," & _
                    "DelimitIdentifier='No'," & _
                    "CommitOnDisconnect='No'," & _
                    "DisableBind=1," & _
                    "Date=' \''dd/mm/yyyy\'' '," & _
                    "DateTime=' \''dd/mm/yyyy hh:mm:ss.000\'' '," & _
                    "Time=' \''hh:mm:ss.000\'' '," & _
                    "CursorScroll='Static'" & _
                    """"
                objWriter.WriteLine(ls_cadena)
                ls_cadena = " Formato_fecha = ""dd/mm/yyyy"""
                objWriter.WriteLine(ls_cadena)
                ls_cadena = " Formato_hora = ""hh:mm"""
                objWriter.WriteLine(ls_cadena)
                ls_cadena = " Tipo_BD = SQLSERVER "
                objWriter.WriteLine(ls_cadena)
                ls_cadena = " AutoCommit = False "
                objWriter.WriteLine(ls_cadena)
                ls_cadena = " preg_salir = S "
                objWriter.WriteLine(ls_cadena)
                ls_cadena = " Nivel = ESSENTIALS"
                objWriter.WriteLine(ls_cadena)
                objWriter.WriteLine("")

                ls_cadena = "[Configuracion]"
                objWriter.WriteLine(ls_cadena)
                ' Motor_BD must equal the header written first, [BD_G2SC_ESSENTIALS], for the
                ' configuration to refer to that section.
                ls_cadena = "Motor_BD = BD_G2SC_ESSENTIALS"
                objWriter.WriteLine(ls_cadena)
                ls_cadena = "Adaptacion = isi"
                objWriter.WriteLine(ls_cadena)
                ' Matches the company row with cempr '1' that Sub_Creabd seeds into gempres.
                ls_cadena = "Empresa_defecto = 1"
                objWriter.WriteLine(ls_cadena)
                ls_cadena = "Empresa_fija = N"
                objWriter.WriteLine(ls_cadena)
                ls_cadena = "Caracter_term=·"
                objWriter.WriteLine(ls_cadena)

                ls_cadena = "Mensajes_usuario = NO"
                objWriter.WriteLine(ls_cadena)

                ls_cadena = "ruta_ayuda = """ & as_direccion_ayuda & """"
                objWriter.WriteLine(ls_cadena)

                ls_cadena = "ruta_ayuda_prefijo = """ & as_prefijo_ayuda & """"
                objWriter.WriteLine(ls_cadena)

                ls_cadena = "Titulo_aplicacion=VisionCredit - Entidades Financieras"
                objWriter.WriteLine(ls_cadena)

                ls_cadena = "Menu_principal = G2SC"
                objWriter.WriteLine(ls_cadena)

                ls_cadena = "preg_salir = S"
                objWriter.WriteLine(ls_cadena)
            End Using


            RTB_PI.Text = RTB_PI.Text & " Configuración inicial creada CORRECTA."
            RTB_PI_ING.Text = RTB_PI_ING.Text & " Initial configuration created CORRECT."
            RTB_PI.Refresh()
            RTB_PI_ING.Refresh()
        Catch ex As Exception
            RTB_PI.Text = RTB_PI.Text & " ERROR al crear la configuración inicial. " & ex.Message
            RTB_PI_ING.Text = RTB_PI_ING.Text & " ERROR creating the initial configuration. " & ex.Message
            RTB_PI.Refresh()
            RTB_PI_ING.Refresh()
        End Try


    End Sub

    ''' <summary>
    ''' Puts a "VisionCredit.lnk" shortcut on the desktop pointing at g2sc.exe in the install
    ''' folder, using g2sc.ico from there as its icon.
    ''' </summary>
    Private Sub Sub_CreaEnlace()

        Dim ls_directorio As String = ""
        Dim ls_appexe As String = ""
        Dim ls_iconico As String = ""
        Dim ls_argumento As String = ""

        RTB_PI.Text = RTB_PI.Text & Chr(13) & "Creando enlace aplicación ..."
        RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & "Creating link application ..."
        RTB_PI.Refresh()
        RTB_PI_ING.Refresh()

        ls_directorio = Txt_directorio.Text
        ls_appexe = ls_directorio & "\" & as_aplicacion
        ls_iconico = ls_directorio & "\" & as_ico_aplicacion

        ' The working directory is the install folder, unlike Command1_Escritorio_Click, which
        ' passes an empty one.
        Create_ShortCut(ls_appexe, "Desktop", as_comercial_aplicacion, ls_directorio, 1, ls_iconico, ls_argumento)

        RTB_PI.Text = RTB_PI.Text & " Enlace aplicación creado CORRECTO."
        RTB_PI_ING.Text = RTB_PI_ING.Text & " Link application created CORRECT."
        RTB_PI.Refresh()
        RTB_PI_ING.Refresh()

    End Sub

    ''' <summary>
    ''' Registers a system DSN for the "SQL Server" ODBC driver through SQLConfigDataSource. The DSN
    ''' name also serves as its description and its default database.
    ''' </summary>
    Public Shared Function AddSystemDSN(ByVal DSName As String, ByVal DBPathServer As String, _
        ByVal AS_User As String, _
        ByVal AS_PWD As String) As Long
        '***** Creates a system DSN for SQL Server *****

        Dim Driver As String = "SQL Server"
        ' The attribute list is a sequence of KEY=value pairs, each ended by a null character, as
        ' SQLConfigDataSource expects. The server is the instance name after its backslash has
        ' been collapsed.
        Dim Attr As String = "SERVER=" & DBPathServer & vbNullChar
        Attr = Attr & "DESCRIPTION=" & DSName & vbNullChar
        Attr = Attr & "DSN=" & DSName & vbNullChar
        ' The default database takes the DSN's name, so the DSN points at the database that
        ' Sub_Creabd creates from the same Txt_bd value.
        Attr = Attr & "DATABASE=" & DSName & vbNullChar
        Attr = Attr & "Trusted_Connection=True" & vbNullChar

        'Calls the API function
        AddSystemDSN = (AddSystemDSN = SQLConfigDataSource(vbAPINull, ODBC_ADD_SYS_DSN, Driver, Attr))

    End Function

    ''' <summary>
    ''' Registers the ODBC DSN that the ini's ConnectString names, and logs success when
    ''' AddSystemDSN returns 0.
    ''' </summary>
    Private Sub Sub_Creaodbc()

        RTB_PI.Text = RTB_PI.Text & Chr(13) & "Creando ODBC ..."
        RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & "Creanting ODBC ..."

        Dim odbcCreado As Long
        Dim ls_servidor_sin_doblebarras As String

        ls_servidor_sin_doblebarras = Replace$(CBox_Instancia.Text, "\\", "\")

        odbcCreado = AddSystemDSN(Txt_bd.Text, ls_servidor_sin_doblebarras, Txt_usuario.Text, Txt_contrasenya.Text)
        If (odbcCreado = 0) Then
            RTB_PI.Text = RTB_PI.Text & " ODBC creado CORRECTO."
            RTB_PI_ING.Text = RTB_PI_ING.Text & " ODBC created CORRECT."
        Else
            RTB_PI.Text = RTB_PI.Text & " ERROR en la creación del ODBC."
            RTB_PI_ING.Text = RTB_PI_ING.Text & " ODBC creation failed."
        End If
        RTB_PI.Refresh()
        RTB_PI_ING.Refresh()

    End Sub

    ''' <summary>
    ''' Creates the folder only when it is missing. DirectoryInfo.Create also creates any missing
    ''' parent folders.
    ''' </summary>
    Private Sub Crea_Directorio(ByVal as_directorio)
        'CREA UN DIRECTORIO, si ya existe NO

        Dim MyDirInfo As System.IO.DirectoryInfo = _
           New System.IO.DirectoryInfo(as_directorio)

        If (MyDirInfo.Exists = True) Then
            Exit Sub
        Else
            MyDirInfo.Create()
        End If

    End Sub

    Private Sub Cmb_instancias_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Opens a folder picker starting at the user's Personal folder. Only an OK result replaces
    ''' Txt_directorio.
    ''' </summary>
    Private Sub But_carpeta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles But_carpeta.Click

        Dim objFolderBrowser As New System.Windows.Forms.FolderBrowserDialog
        Dim objResult As System.Windows.Forms.DialogResult

        Try

            With objFolderBrowser
                .Reset()
                .Description = " Seleccionar una carpeta "
                .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                .ShowNewFolderButton = True

                objResult = .ShowDialog

                If objResult = DialogResult.OK Then
                    Dim files = My.Computer.FileSystem.GetFiles(.SelectedPath)
                    Txt_directorio.Text = .SelectedPath
                End If

                .Dispose()
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the whole installation once the license box is checked, filling in defaults for an
    ''' empty database name or folder first.
    ''' </summary>
    Private Sub But_Instalar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles But_Instalar.Click

        RTB_PI.Focus()
        Tbc_esp.SelectedTab = TabPage2
        Tbc_ing.SelectedTab = TabPage5
        Tbc_esp.Refresh()
        Tbc_ing.Refresh()

        ' An unchecked license box logs a prompt and leaves before anything is installed or
        ' changed.
        If Cbx_licencia.Checked = True Then
            RTB_PI.Text = RTB_PI.Text & Chr(13) & "Aceptado contrato de licencia."
            RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & "Accepted license agreement."
            Tbc_esp.Refresh()
            Tbc_ing.Refresh()
        Else
            RTB_PI.Text = RTB_PI.Text & Chr(13) & "Debe seleccionar -Acepta condiciones de licencia-."
            RTB_PI_ING.Text = RTB_PI_ING.Text & Chr(13) & "You must select - Accept license conditions-."
            Tbc_esp.Refresh()
            Tbc_ing.Refresh()
            Exit Sub
        End If

        ' An empty name falls back to the plain "sc_essentials", without the timestamp added at
        ' load.
        If Txt_bd.Text.Length = 0 Then
            Txt_bd.Text = as_base_datos
        End If

        If Txt_directorio.Text.Length = 0 Then
            Txt_directorio.Text = as_carpeta_defecto & as_comercial_aplicacion
        End If

        ' Clears the license message so the step logs start fresh; Sub_EjecutaInstaladorGescredito
        ' then overwrites them again.
        RTB_PI.Text = ""
        RTB_PI_ING.Text = ""

        ' The Spanish log box is disabled while the steps run and enabled again at the end.
        RTB_PI.Enabled = False

        ' Each step logs its own result, and most catch their own errors, so later steps still run
        ' after an earlier one fails. Sub_Creaodbc and Sub_CreaEnlace have no handler, so an
        ' exception there ends this method early.
        Call Sub_EjecutaInstaladorGescredito()

        '       CREA directorio,
        Call Sub_Creaini()
        'SE CREA EL ODBC
        Call Sub_Creaodbc()
        '       SE CREA BD, ESTRUCTURA Y DATOS INICIALES DE IMPLANTACION
        Call Sub_Creabd()
        'SE CREA EL REENLACE DEL PROGRAMA
        Call Sub_CreaEnlace()
        'LLAMAMOS AL INSTALADOR SYBASE
        Call Sub_EjecutaInstaladorSybase()

        RTB_PI.Enabled = True

    End Sub

    ''' <summary>
    ''' Enumerates SQL Server sources and passes the resulting table to DisplayData.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As DataTable

        Dim instances As System.Data.Sql.SqlDataSourceEnumerator = System.Data.Sql.SqlDataSourceEnumerator.Instance

        table = instances.GetDataSources()

        DisplayData(table)
    End Sub

    ''' <summary>
    ''' Walks the enumerated rows, joining each server name with its instance name, or with
    ''' "InstanciaVacia" when the instance is DBNull.
    ''' </summary>
    Private Sub DisplayData(ByVal table As DataTable)

        Dim ls_servidor As String = ""
        Dim ls_instancia As String = ""
        Dim ls_completo As String = ""

        For Each row As DataRow In table.Rows
            ls_servidor = row("ServerName")
            ' A default instance comes back as DBNull, so the check on the type name routes it to
            ' the placeholder instead of a string conversion.
            If row("InstanceName").GetType.Name.Equals("DBNull") = False Then
                ls_instancia = row("InstanceName")
            Else
                ls_instancia = "InstanciaVacia"
            End If

            ls_completo = ls_servidor & " " & ls_instancia
        Next

    End Sub


    Private Sub But_Creabd_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub RTB_PI_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Wired to the user box's TextChanged event but empty; the typed user name is read directly
    ''' when the install steps run.
    ''' </summary>
    Private Sub Txt_usuario_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_usuario.TextChanged

    End Sub

    ''' <summary>
    ''' Runs only the file-copy step, on its own.
    ''' </summary>
    Private Sub Button1_Pruebas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Sub_EjecutaInstaladorGescredito()
    End Sub

    ''' <summary>
    ''' Copies every file of the source folder into the destination, creating the destination if
    ''' needed, and recurses into each subfolder when copySubDirs is True.
    ''' </summary>
    Private Sub DirectoryCopy(ByVal sourceDirName As String, _
           ByVal destDirName As String, ByVal copySubDirs As Boolean, ByVal sobreEscribe As Boolean)
        ' Get the subdirectories for the specified directory.
        Dim dir As DirectoryInfo = New DirectoryInfo(sourceDirName)
        Dim dirs As DirectoryInfo() = dir.GetDirectories()

        If Not dir.Exists Then
            Throw New DirectoryNotFoundException( _
                "Source directory does not exist or could not be found: " _
                          & sourceDirName)
        End If

        If Not System.IO.Directory.Exists(destDirName) Then
            System.IO.Directory.CreateDirectory(destDirName)
        End If

        ' Get the files in the directory and copy them to the 
        ' destination directory.
        Dim file As FileInfo
        Dim files As FileInfo() = dir.GetFiles()
        Dim temppath As String
        For Each file In files
            temppath = Path.Combine(destDirName, file.Name)
            ' With sobreEscribe True an existing file of the same name is replaced; with False,
            ' CopyTo throws an IOException for it.
            file.CopyTo(temppath, sobreEscribe)
        Next file

        ' If copying subdirectories, copy them and their contents to new location.
        If copySubDirs = True Then
            Dim subdir As DirectoryInfo
            For Each subdir In dirs
                temppath = Path.Combine(destDirName, subdir.Name)
                ' The same copy and overwrite flags pass to every level, so the whole tree is
                ' copied under the same rules.
                DirectoryCopy(subdir.FullName, temppath, copySubDirs, sobreEscribe)
            Next subdir
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Creates the same application shortcut in two places, the desktop and the Startup folder,
    ''' both with an empty working directory.
    ''' </summary>
    Private Sub Command1_Escritorio_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim ls_iconico As String = ""
        Dim ls_argumento As String = ""
        Dim ls_directorio As String = ""

        ls_directorio = Txt_directorio.Text

        Dim ls_appexe As String = ls_directorio & "\" & as_aplicacion

        ls_iconico = ls_directorio & "\" & as_ico_aplicacion

        Create_ShortCut(ls_appexe, "Desktop", as_comercial_aplicacion, "", 1, ls_iconico, ls_argumento)
        Create_ShortCut(ls_appexe, "Startup", as_comercial_aplicacion, "", 1, ls_iconico, ls_argumento)

    End Sub

    ''' <summary>
    ''' Builds a .lnk file through the WScript.Shell COM object. ShortCutPath arrives as a
    ''' special-folder name such as "Desktop" or "Startup" and is replaced by that folder's real
    ''' path.
    ''' </summary>
    Private Sub Create_ShortCut(ByVal TargetPath As String, ByVal ShortCutPath As String, _
                                    ByVal ShortCutname As String, ByVal WorkPath As String, _
                                    ByVal Window_Style As Integer, ByVal AsIcon As String, _
                                    ByVal AsArgumento As String)
        Dim WshShell, MyShortcut
        WshShell = CreateObject("WScript.Shell")
        ShortCutPath = WshShell.SpecialFolders(ShortCutPath)

        ' The file is ShortCutname plus ".lnk" inside the resolved folder. An existing shortcut of
        ' that name is overwritten when Save runs.
        MyShortcut = WshShell.CreateShortcut(ShortCutPath & "\" & ShortCutname & ".lnk")

        MyShortcut.TargetPath = TargetPath
        MyShortcut.Arguments = AsArgumento
        MyShortcut.WorkingDirectory = WorkPath
        ' In Windows Script Host a WindowStyle of 1 opens the target in a normal window.
        MyShortcut.WindowStyle = Window_Style
        MyShortcut.IconLocation = AsIcon

        MyShortcut.Save()
    End Sub


    Private Sub PBox_logo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBox_logo.Click

    End Sub

    ''' <summary>
    ''' Switches the form's captions between Spanish and English and shows the matching tab control.
    ''' Both log boxes are always written, so switching simply reveals the other language's log.
    ''' </summary>
    Private Sub But_idioma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_idioma.Click
        If lb_espanyol = True Then
            lb_espanyol = False
            But_idioma.Text = "Español"
            GBox_Instalacion.Text = "Installation Directory:"
            Gbox_SqlServer.Text = "Database Access Configuration:"
            Lbl_instancias.Text = "SQL installation:"

            Lbl_bd.Text = "BD Name:"
            Lbl_usuario.Text = "User:"
            Lbl_contrasenya.Text = "Password:"
            But_carpeta.Text = "Folder"
            But_Instalar.Text = "Install"
            Cbx_licencia.Text = "I accept license conditions"

            ' Only the captions set here change with the language; other text on the form stays as
            ' designed.
            Tbc_esp.Visible = False
            Tbc_ing.Visible = True
        Else
            lb_espanyol = True
            But_idioma.Text = "English"
            GBox_Instalacion.Text = "Directorio de instalación:"
            Gbox_SqlServer.Text = "Configuración acceso Base de Datos:"
            Lbl_instancias.Text = "Instalación SQL:"

            Lbl_bd.Text = "Nombre BD:"
            Lbl_usuario.Text = "Usuario:"
            Lbl_contrasenya.Text = "Cotraseña:"
            But_carpeta.Text = "Carpeta"
            But_Instalar.Text = "Instalar"
            Cbx_licencia.Text = "Acepto condiciones licencia"

            Tbc_esp.Visible = True
            Tbc_ing.Visible = False

        End If
    End Sub

    Private Sub RtB_ayuda_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Txt_directorio_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_directorio.TextChanged

    End Sub

    Private Sub Txt_bd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_bd.TextChanged

    End Sub

    Private Sub Tbp_insesp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tbp_insesp.Click

    End Sub

    Private Sub TabPage3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage3.Click

    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub RTB_PI_ING_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RTB_PI_ING.TextChanged

    End Sub

    Private Sub RichTextBox1_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

    End Sub

    Private Sub Gbox_SqlServer_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Gbox_SqlServer.Enter

    End Sub

    Private Sub RTB_PI_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RTB_PI.TextChanged

    End Sub

    Private Sub RichTextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox4.TextChanged

    End Sub
End Class
