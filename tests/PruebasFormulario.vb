' The window with no SQL Server on this machine: start, language, licence and folder.
Public Class PruebasFormulario

    <Fact>
    Public Sub Sin_servidor_la_lista_queda_vacia_y_se_avisa()
        Using lf_inicio As Frm_Inicio = Abre_Formulario()
            Assert.Equal(0, lf_inicio.CBox_Instancia.Items.Count)
            Assert.Contains("No dispone de una instalación de Microsoft SQL Server.", lf_inicio.RTB_PI.Text)
            Assert.Contains("You do not have a Microsoft SQL Server installation.", lf_inicio.RTB_PI_ING.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Idioma_cambia_textos_y_pestanyas_en_ambos_sentidos()
        Using lf_inicio As Frm_Inicio = Abre_Formulario()
            ' The window starts in Spanish, so the first click must give the English texts and
            ' tabs, and the second click must bring back the Spanish ones.
            lf_inicio.But_idioma.PerformClick()
            Assert.Equal("Install", lf_inicio.But_Instalar.Text)
            Assert.Equal("Installation Directory:", lf_inicio.GBox_Instalacion.Text)
            Assert.True(lf_inicio.Tbc_ing.Visible)
            Assert.False(lf_inicio.Tbc_esp.Visible)

            lf_inicio.But_idioma.PerformClick()
            Assert.Equal("Instalar", lf_inicio.But_Instalar.Text)
            Assert.Equal("Directorio de instalación:", lf_inicio.GBox_Instalacion.Text)
            Assert.True(lf_inicio.Tbc_esp.Visible)
            Assert.False(lf_inicio.Tbc_ing.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Instalar_sin_licencia_se_niega_y_no_hace_nada()
        Using lf_inicio As Frm_Inicio = Abre_Formulario()
            Dim ls_carpeta As String = Carpeta_Nueva("vc_")
            lf_inicio.Txt_directorio.Text = ls_carpeta
            ' Install is clicked without the licence box ever being ticked; besides the refusal in
            ' both languages, the folder typed in must not have been created.
            lf_inicio.But_Instalar.PerformClick()
            Assert.Contains("Debe seleccionar -Acepta condiciones de licencia-.", lf_inicio.RTB_PI.Text)
            Assert.Contains("You must select - Accept license conditions-.", lf_inicio.RTB_PI_ING.Text)
            Assert.False(Directory.Exists(ls_carpeta))
        End Using
    End Sub

    <Fact>
    Public Sub Carpeta_aceptada_llega_al_directorio()
        Using lf_inicio As Frm_Inicio = Abre_Formulario()
            ' Accepts the folder dialog once it is open (it starts at My Documents)
            Dim lt_acepta As New Timer()
            ' The handler stops the timer before it clicks, so the dialog is accepted only once.
            ' It picks the first open form, other than the window, that has an AcceptButton, and
            ' it runs on the UI thread while the dialog's message loop runs.
            lt_acepta.Interval = 500
            AddHandler lt_acepta.Tick, Sub()
                                           For Each lf_abierto As Form In Application.OpenForms
                                               If lf_abierto IsNot lf_inicio AndAlso lf_abierto.AcceptButton IsNot Nothing Then
                                                   lt_acepta.Stop()
                                                   lf_abierto.AcceptButton.PerformClick()
                                                   Exit For
                                               End If
                                           Next
                                       End Sub
            lt_acepta.Start()
            ' PerformClick returns only after the dialog has closed, so the timer has to be
            ' started before it.
            lf_inicio.But_carpeta.PerformClick()
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), lf_inicio.Txt_directorio.Text)
        End Using
    End Sub

End Class
