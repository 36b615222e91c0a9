<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Opens the installer's window as the program does (Show runs Frm_Inicio_Load) and fills in an install.
Module Ayudas

    Function Abre_Formulario() As Frm_Inicio
        Dim lf_inicio As New Frm_Inicio()
        lf_inicio.Show()
        Application.DoEvents()
        Return lf_inicio
    End Function

    ' Ticks the licence, points the install at a new folder and a new database name, and clicks Install.
    Function Instala(ByVal af_inicio As Frm_Inicio, ByVal as_bd As String, ByVal as_contrasenya As String) As String
        Dim ls_carpeta As String = Carpeta_Nueva("vc_")
        af_inicio.Txt_directorio.Text = ls_carpeta
        af_inicio.Txt_bd.Text = as_bd
        af_inicio.Txt_usuario.Text = ServidorSql.as_usuario
        af_inicio.Txt_contrasenya.Text = as_contrasenya
        af_inicio.Cbx_licencia.Checked = True
        af_inicio.But_Instalar.PerformClick()
        Return ls_carpeta
    End Function

    ' A folder name under the temporary folder that nothing uses yet.
    Function Carpeta_Nueva(ByVal as_prefijo As String) As String
        Return Path.Combine(Path.GetTempPath(), as_prefijo & Guid.NewGuid().ToString("N"))
    End Function

    Function Nombre_Bd() As String
        Return "sc_essentials_" & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

End Module

' The SQL Server stand-in of stubs/, run for a test class on its own port and data folder.
Public Class ServidorSql
    Implements IDisposable

    Public Const as_usuario As String = "sa"
    Public Const as_contrasenya As String = "Prueba.1"
    Public ReadOnly ls_datos As String = Carpeta_Nueva("sqld_")
    Private ReadOnly lp_servidor As Process

    Public Sub New()
        Dim ls_exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer.exe")
        Dim lp_inicio As New ProcessStartInfo("mono", """" & ls_exe & """ --puerto 14330 --usuario " & as_usuario & _
            " --contrasenya " & as_contrasenya & " --datos """ & ls_datos & """")
        lp_inicio.UseShellExecute = False
        lp_inicio.RedirectStandardOutput = True
        lp_servidor = Process.Start(lp_inicio)
        lp_servidor.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        lp_servidor.Kill()
        lp_servidor.WaitForExit()
    End Sub

End Class
