' STAND-IN for System.Data.Sql.SqlDataSourceEnumerator, whose Mono version throws
' NotImplementedException. Compiled into the installer, it takes the place of Mono's class.
' It asks the SQL Server Browser on this machine only (UDP 1434 on loopback, never a broadcast).
Namespace Global.System.Data.Sql

    Public NotInheritable Class SqlDataSourceEnumerator

        Public Shared ReadOnly Property Instance As New SqlDataSourceEnumerator()

        ' One row for each instance that answers within a second.
        Public Function GetDataSources() As DataTable
            Dim lt_fuentes As New DataTable("SqlDataSources")
            For Each ls_columna As String In {"ServerName", "InstanceName", "IsClustered", "Version"}
                lt_fuentes.Columns.Add(ls_columna, GetType(String))
            Next
            Using lu_cliente As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, 0))
                lu_cliente.Send({2}, 1, New Net.IPEndPoint(Net.IPAddress.Loopback, 1434))
                Dim ld_fin As Date = Date.Now.AddSeconds(1)
                While Date.Now < ld_fin
                    lu_cliente.Client.ReceiveTimeout = Math.Max(1, CInt((ld_fin - Date.Now).TotalMilliseconds))
                    Dim lo_origen As New Net.IPEndPoint(Net.IPAddress.Any, 0)
                    Dim lb_respuesta As Byte()
                    Try
                        lb_respuesta = lu_cliente.Receive(lo_origen)
                    Catch ex As Net.Sockets.SocketException
                        Exit While
                    End Try
                    If lb_respuesta.Length < 3 OrElse lb_respuesta(0) <> 5 Then Continue While
                    ' ServerName;x;InstanceName;y;IsClustered;No;Version;z;tcp;port;; for each instance
                    Dim ls_texto As String = Text.Encoding.ASCII.GetString(lb_respuesta, 3, lb_respuesta.Length - 3)
                    For Each ls_instancia As String In ls_texto.Split({";;"}, StringSplitOptions.RemoveEmptyEntries)
                        Dim ls_partes As String() = ls_instancia.Split(";"c)
                        Dim lr_fila As DataRow = lt_fuentes.NewRow()
                        For li_i As Integer = 0 To ls_partes.Length - 2 Step 2
                            If lt_fuentes.Columns.Contains(ls_partes(li_i)) Then lr_fila(ls_partes(li_i)) = ls_partes(li_i + 1)
                        Next
                        lt_fuentes.Rows.Add(lr_fila)
                    Next
                End While
            End Using
            Return lt_fuentes
        End Function

    End Class

End Namespace
