' The window's start and Install with the SQL Server stand-in running.
Public Class PruebasInstalacion
    Implements IClassFixture(Of ServidorSql)

    ''' <summary>
    ''' xUnit builds the ServidorSql fixture once for this class and passes the same instance to
    ''' each test's constructor, so all the tests share its port and data folder.
    ''' </summary>
    Private ReadOnly lo_servidor As ServidorSql

    Public Sub New(ByVal ao_servidor As ServidorSql)
        lo_servidor = ao_servidor
    End Sub

    <Fact>
    Public Sub Inicio_lista_la_instancia_y_pone_los_valores()
        Using lf_inicio As Frm_Inicio = Abre_Formulario()
            Assert.Equal(New String() {"localhost\\SQLEXPRESS"}, lf_inicio.CBox_Instancia.Items.Cast(Of String)())
            Assert.False(lf_inicio.Txt_bd.Visible)
            Assert.StartsWith("sc_essentials", lf_inicio.Txt_bd.Text)
            Assert.EndsWith("VisionCredit", lf_inicio.Txt_directorio.Text)
            Assert.True(lf_inicio.Tbc_esp.Visible)
            Assert.False(lf_inicio.Tbc_ing.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Instalar_hace_los_seis_pasos()
        Dim ls_registro As String = Path.Combine(lo_servidor.ls_datos, "msiexec.log")
        ' The test later waits for the file at this path and looks in it for the runtime package;
        ' that is how step 6 is checked.
        Environment.SetEnvironmentVariable("MSIEXEC_REGISTRO", ls_registro)
        Dim ls_enlace As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "VisionCredit.lnk")
        ' Removing any shortcut left by an earlier run makes the later read prove that this
        ' install wrote it.
        File.Delete(ls_enlace)
        Dim ls_bd As String = Nombre_Bd()
        Using lf_inicio As Frm_Inicio = Abre_Formulario()
            Dim ls_carpeta As String = Instala(lf_inicio, ls_bd, ServidorSql.as_contrasenya)
            Dim ls_log As String = lf_inicio.RTB_PI.Text

            ' 1. the application's files
            Assert.True(File.Exists(Path.Combine(ls_carpeta, "g2sc.exe")))
            Assert.True(File.Exists(Path.Combine(ls_carpeta, "g2sc.ico")))
            Assert.Contains("Essentials copiado ejecutables CORRECTO.", ls_log)
            Assert.Contains("Essentials copying correct executable.", lf_inicio.RTB_PI_ING.Text)

            ' 2. g2sc.ini
            Dim ls_ini As String = File.ReadAllText(Path.Combine(ls_carpeta, "g2sc.ini"))
            Assert.Contains("ConnectString='DSN=" & ls_bd & ";UID=sa;PWD=" & ServidorSql.as_contrasenya & ";", ls_ini)
            Assert.Contains("[Configuracion]", ls_ini)

            ' 3. the ODBC data source
            Assert.Contains("ODBC creado CORRECTO.", ls_log)
            ' odbcinst -q -s -n prints the attributes of the named data source, which must point
            ' at the listed instance and at the new database.
            Dim lp_odbc As Process = Process.Start(New ProcessStartInfo("odbcinst", "-q -s -n " & ls_bd) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim ls_dsn As String = lp_odbc.StandardOutput.ReadToEnd()
            Assert.Contains("SERVER=localhost\SQLEXPRESS", ls_dsn)
            Assert.Contains("DATABASE=" & ls_bd, ls_dsn)

            ' 4. the database, its 12 tables and first rows
            Assert.Contains("Base de datos creada CORRECTA.", ls_log)
            Assert.DoesNotContain("ERROR", ls_log)
            Using lc_bd As New SqliteConnection("Data Source=" & Path.Combine(lo_servidor.ls_datos, ls_bd & ".db"))
                lc_bd.Open()
                Dim lf_cuenta = Function(as_sql As String) CInt(New SqliteCommand(as_sql, lc_bd).ExecuteScalar())
                Assert.Equal(12, lf_cuenta("SELECT COUNT(*) FROM sqlite_master WHERE type = 'table'"))
                Assert.Equal(3, lf_cuenta("SELECT COUNT(*) FROM s_termi"))
                Assert.Equal(3, lf_cuenta("SELECT COUNT(*) FROM usuarios"))
                For Each ls_tabla As String In {"s_param", "gperfil", "gempres", "s_deleg"}
                    Assert.Equal(1, lf_cuenta("SELECT COUNT(*) FROM " & ls_tabla))
                Next
            End Using

            ' 5. the desktop shortcut
            Assert.Contains("Enlace aplicación creado CORRECTO.", ls_log)
            Dim ls_lineas As String() = File.ReadAllLines(ls_enlace)
            Assert.Contains("TargetPath=" & ls_carpeta & "\g2sc.exe", ls_lineas)
            Assert.Contains("IconLocation=" & ls_carpeta & "\g2sc.ico", ls_lineas)

            ' 6. the runtime's installer, which runs on its own
            Assert.Contains("Fin de instalado Sybase.", ls_log)
            ' The runtime installer runs on its own, so the log is polled every 100 ms for up to
            ' 10 seconds before it is read.
            Dim ld_fin As Date = Date.Now.AddSeconds(10)
            While Not File.Exists(ls_registro) AndAlso Date.Now < ld_fin
                Threading.Thread.Sleep(100)
            End While
            Assert.Contains("/recursos/ejecutor/PBCLTRT90.msi", File.ReadAllText(ls_registro))
        End Using
    End Sub

    <Fact>
    Public Sub Instalar_con_clave_erronea_no_crea_la_base_de_datos()
        Dim ls_bd As String = Nombre_Bd()
        Using lf_inicio As Frm_Inicio = Abre_Formulario()
            Instala(lf_inicio, ls_bd, "mala")
            Assert.Contains("ERROR al crear la base de datos Login failed for user 'sa'.", lf_inicio.RTB_PI.Text)
            Assert.Contains("ERROR when creating the database Login failed for user 'sa'.", lf_inicio.RTB_PI_ING.Text)
            Assert.False(File.Exists(Path.Combine(lo_servidor.ls_datos, ls_bd & ".db")))
        End Using
    End Sub

    <Fact>
    Public Sub Instalar_dos_veces_la_misma_base_de_datos_da_error_1801_en_ingles()
        Dim ls_bd As String = Nombre_Bd()
        Using lf_inicio As Frm_Inicio = Abre_Formulario()
            Instala(lf_inicio, ls_bd, ServidorSql.as_contrasenya)
            ' Switching to English between two installs of the same name makes the second CREATE
            ' DATABASE fail with 1801, while the later shortcut step still runs and is logged in
            ' both languages.
            lf_inicio.But_idioma.PerformClick()
            Instala(lf_inicio, ls_bd, ServidorSql.as_contrasenya)
            Assert.Contains("ERROR when creating the database Database '" & ls_bd & "' already exists.", lf_inicio.RTB_PI_ING.Text)
            Assert.Contains("Link application created CORRECT.", lf_inicio.RTB_PI_ING.Text)
            Assert.Contains("Enlace aplicación creado CORRECTO.", lf_inicio.RTB_PI.Text)
        End Using
    End Sub

End Class
