<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Inicio
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Inicio))
        Me.Txt_bd = New System.Windows.Forms.TextBox()
        Me.Lbl_usuario = New System.Windows.Forms.Label()
        Me.Txt_usuario = New System.Windows.Forms.TextBox()
        Me.Txt_contrasenya = New System.Windows.Forms.TextBox()
        Me.Lbl_contrasenya = New System.Windows.Forms.Label()
        Me.Txt_directorio = New System.Windows.Forms.TextBox()
        Me.Lbl_instancias = New System.Windows.Forms.Label()
        Me.PBox_logo = New System.Windows.Forms.PictureBox()
        Me.Gbox_SqlServer = New System.Windows.Forms.GroupBox()
        Me.CBox_Instancia = New System.Windows.Forms.ComboBox()
        Me.Lbl_Help_01 = New System.Windows.Forms.Label()
        Me.GBox_Instalacion = New System.Windows.Forms.GroupBox()
        Me.But_carpeta = New System.Windows.Forms.Button()
        Me.But_Instalar = New System.Windows.Forms.Button()
        Me.But_idioma = New System.Windows.Forms.Button()
        Me.Tbc_esp = New System.Windows.Forms.TabControl()
        Me.Tbp_insesp = New System.Windows.Forms.TabPage()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.RTB_PI = New System.Windows.Forms.RichTextBox()
        Me.Tbc_ing = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.RichTextBox4 = New System.Windows.Forms.RichTextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.RTB_PI_ING = New System.Windows.Forms.RichTextBox()
        Me.Cbx_licencia = New System.Windows.Forms.CheckBox()
        Me.Lbl_bd = New System.Windows.Forms.Label()
        CType(Me.PBox_logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbox_SqlServer.SuspendLayout()
        Me.GBox_Instalacion.SuspendLayout()
        Me.Tbc_esp.SuspendLayout()
        Me.Tbp_insesp.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Tbc_ing.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_bd
        '
        Me.Txt_bd.Location = New System.Drawing.Point(116, -6)
        Me.Txt_bd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Txt_bd.Name = "Txt_bd"
        Me.Txt_bd.Size = New System.Drawing.Size(319, 26)
        Me.Txt_bd.TabIndex = 1
        Me.Txt_bd.Text = "sc_essentials"
        '
        'Lbl_usuario
        '
        Me.Lbl_usuario.AutoSize = True
        Me.Lbl_usuario.Location = New System.Drawing.Point(462, 40)
        Me.Lbl_usuario.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_usuario.Name = "Lbl_usuario"
        Me.Lbl_usuario.Size = New System.Drawing.Size(68, 20)
        Me.Lbl_usuario.TabIndex = 3
        Me.Lbl_usuario.Text = "Usuario:"
        '
        'Txt_usuario
        '
        Me.Txt_usuario.ForeColor = System.Drawing.Color.Red
        Me.Txt_usuario.Location = New System.Drawing.Point(531, 38)
        Me.Txt_usuario.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Txt_usuario.Name = "Txt_usuario"
        Me.Txt_usuario.Size = New System.Drawing.Size(244, 26)
        Me.Txt_usuario.TabIndex = 4
        Me.Txt_usuario.Text = "CambieUsuarioSQLSERVER"
        '
        'Txt_contrasenya
        '
        Me.Txt_contrasenya.BackColor = System.Drawing.Color.White
        Me.Txt_contrasenya.ForeColor = System.Drawing.Color.Red
        Me.Txt_contrasenya.Location = New System.Drawing.Point(890, 34)
        Me.Txt_contrasenya.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Txt_contrasenya.Name = "Txt_contrasenya"
        Me.Txt_contrasenya.Size = New System.Drawing.Size(246, 26)
        Me.Txt_contrasenya.TabIndex = 6
        Me.Txt_contrasenya.Text = "CambieContraseñaSQLSERVER"
        '
        'Lbl_contrasenya
        '
        Me.Lbl_contrasenya.AutoSize = True
        Me.Lbl_contrasenya.Location = New System.Drawing.Point(781, 40)
        Me.Lbl_contrasenya.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_contrasenya.Name = "Lbl_contrasenya"
        Me.Lbl_contrasenya.Size = New System.Drawing.Size(96, 20)
        Me.Lbl_contrasenya.TabIndex = 5
        Me.Lbl_contrasenya.Text = "Contraseña:"
        '
        'Txt_directorio
        '
        Me.Txt_directorio.Location = New System.Drawing.Point(9, 29)
        Me.Txt_directorio.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Txt_directorio.Name = "Txt_directorio"
        Me.Txt_directorio.Size = New System.Drawing.Size(994, 26)
        Me.Txt_directorio.TabIndex = 8
        '
        'Lbl_instancias
        '
        Me.Lbl_instancias.AutoSize = True
        Me.Lbl_instancias.Location = New System.Drawing.Point(9, 39)
        Me.Lbl_instancias.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_instancias.Name = "Lbl_instancias"
        Me.Lbl_instancias.Size = New System.Drawing.Size(114, 20)
        Me.Lbl_instancias.TabIndex = 9
        Me.Lbl_instancias.Text = "Instancia SQL:"
        '
        'PBox_logo
        '
        Me.PBox_logo.Image = CType(resources.GetObject("PBox_logo.Image"), System.Drawing.Image)
        Me.PBox_logo.InitialImage = CType(resources.GetObject("PBox_logo.InitialImage"), System.Drawing.Image)
        Me.PBox_logo.Location = New System.Drawing.Point(18, 11)
        Me.PBox_logo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PBox_logo.Name = "PBox_logo"
        Me.PBox_logo.Size = New System.Drawing.Size(1153, 258)
        Me.PBox_logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PBox_logo.TabIndex = 15
        Me.PBox_logo.TabStop = False
        '
        'Gbox_SqlServer
        '
        Me.Gbox_SqlServer.Controls.Add(Me.CBox_Instancia)
        Me.Gbox_SqlServer.Controls.Add(Me.Lbl_Help_01)
        Me.Gbox_SqlServer.Controls.Add(Me.Lbl_instancias)
        Me.Gbox_SqlServer.Controls.Add(Me.Lbl_usuario)
        Me.Gbox_SqlServer.Controls.Add(Me.Txt_usuario)
        Me.Gbox_SqlServer.Controls.Add(Me.Lbl_contrasenya)
        Me.Gbox_SqlServer.Controls.Add(Me.Txt_contrasenya)
        Me.Gbox_SqlServer.Location = New System.Drawing.Point(19, 366)
        Me.Gbox_SqlServer.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Gbox_SqlServer.Name = "Gbox_SqlServer"
        Me.Gbox_SqlServer.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Gbox_SqlServer.Size = New System.Drawing.Size(1152, 76)
        Me.Gbox_SqlServer.TabIndex = 16
        Me.Gbox_SqlServer.TabStop = False
        Me.Gbox_SqlServer.Text = "Configuración acceso Base de Datos:"
        '
        'CBox_Instancia
        '
        Me.CBox_Instancia.FormattingEnabled = True
        Me.CBox_Instancia.Location = New System.Drawing.Point(135, 35)
        Me.CBox_Instancia.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBox_Instancia.Name = "CBox_Instancia"
        Me.CBox_Instancia.Size = New System.Drawing.Size(320, 28)
        Me.CBox_Instancia.TabIndex = 16
        '
        'Lbl_Help_01
        '
        Me.Lbl_Help_01.AutoSize = True
        Me.Lbl_Help_01.Location = New System.Drawing.Point(472, 55)
        Me.Lbl_Help_01.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Help_01.Name = "Lbl_Help_01"
        Me.Lbl_Help_01.Size = New System.Drawing.Size(0, 20)
        Me.Lbl_Help_01.TabIndex = 11
        '
        'GBox_Instalacion
        '
        Me.GBox_Instalacion.Controls.Add(Me.Txt_directorio)
        Me.GBox_Instalacion.Location = New System.Drawing.Point(18, 292)
        Me.GBox_Instalacion.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GBox_Instalacion.Name = "GBox_Instalacion"
        Me.GBox_Instalacion.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GBox_Instalacion.Size = New System.Drawing.Size(1153, 71)
        Me.GBox_Instalacion.TabIndex = 17
        Me.GBox_Instalacion.TabStop = False
        Me.GBox_Instalacion.Text = "Directorio de Instalación:"
        '
        'But_carpeta
        '
        Me.But_carpeta.Location = New System.Drawing.Point(1043, 314)
        Me.But_carpeta.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.But_carpeta.Name = "But_carpeta"
        Me.But_carpeta.Size = New System.Drawing.Size(112, 35)
        Me.But_carpeta.TabIndex = 19
        Me.But_carpeta.Text = "Carpeta"
        Me.But_carpeta.UseVisualStyleBackColor = True
        '
        'But_Instalar
        '
        Me.But_Instalar.Location = New System.Drawing.Point(1051, 767)
        Me.But_Instalar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.But_Instalar.Name = "But_Instalar"
        Me.But_Instalar.Size = New System.Drawing.Size(110, 35)
        Me.But_Instalar.TabIndex = 19
        Me.But_Instalar.Text = "Instalar"
        Me.But_Instalar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.But_Instalar.UseVisualStyleBackColor = True
        '
        'But_idioma
        '
        Me.But_idioma.Location = New System.Drawing.Point(27, 766)
        Me.But_idioma.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.But_idioma.Name = "But_idioma"
        Me.But_idioma.Size = New System.Drawing.Size(112, 35)
        Me.But_idioma.TabIndex = 21
        Me.But_idioma.Text = "English"
        Me.But_idioma.UseVisualStyleBackColor = True
        '
        'Tbc_esp
        '
        Me.Tbc_esp.Controls.Add(Me.Tbp_insesp)
        Me.Tbc_esp.Controls.Add(Me.TabPage3)
        Me.Tbc_esp.Controls.Add(Me.TabPage2)
        Me.Tbc_esp.Location = New System.Drawing.Point(29, 471)
        Me.Tbc_esp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Tbc_esp.Name = "Tbc_esp"
        Me.Tbc_esp.SelectedIndex = 0
        Me.Tbc_esp.Size = New System.Drawing.Size(1136, 238)
        Me.Tbc_esp.TabIndex = 22
        '
        'Tbp_insesp
        '
        Me.Tbp_insesp.Controls.Add(Me.RichTextBox2)
        Me.Tbp_insesp.Location = New System.Drawing.Point(4, 29)
        Me.Tbp_insesp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Tbp_insesp.Name = "Tbp_insesp"
        Me.Tbp_insesp.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Tbp_insesp.Size = New System.Drawing.Size(1128, 205)
        Me.Tbp_insesp.TabIndex = 0
        Me.Tbp_insesp.Text = "Instrucciones"
        Me.Tbp_insesp.UseVisualStyleBackColor = True
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Location = New System.Drawing.Point(7, 8)
        Me.RichTextBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(1113, 270)
        Me.RichTextBox2.TabIndex = 0
        Me.RichTextBox2.Text = resources.GetString("RichTextBox2.Text")
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.RichTextBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage3.Size = New System.Drawing.Size(1128, 205)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Licencia usuario"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(8, 8)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(1112, 266)
        Me.RichTextBox1.TabIndex = 2
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.RTB_PI)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Size = New System.Drawing.Size(1128, 205)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "Proceso instalación"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'RTB_PI
        '
        Me.RTB_PI.Location = New System.Drawing.Point(3, 8)
        Me.RTB_PI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RTB_PI.Name = "RTB_PI"
        Me.RTB_PI.Size = New System.Drawing.Size(1117, 266)
        Me.RTB_PI.TabIndex = 0
        Me.RTB_PI.Text = ""
        '
        'Tbc_ing
        '
        Me.Tbc_ing.Controls.Add(Me.TabPage1)
        Me.Tbc_ing.Controls.Add(Me.TabPage4)
        Me.Tbc_ing.Controls.Add(Me.TabPage5)
        Me.Tbc_ing.Location = New System.Drawing.Point(29, 471)
        Me.Tbc_ing.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Tbc_ing.Name = "Tbc_ing"
        Me.Tbc_ing.SelectedIndex = 0
        Me.Tbc_ing.Size = New System.Drawing.Size(1136, 230)
        Me.Tbc_ing.TabIndex = 23
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.RichTextBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Size = New System.Drawing.Size(1128, 197)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Instructions"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'RichTextBox3
        '
        Me.RichTextBox3.Location = New System.Drawing.Point(7, 8)
        Me.RichTextBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.Size = New System.Drawing.Size(1113, 175)
        Me.RichTextBox3.TabIndex = 0
        Me.RichTextBox3.Text = resources.GetString("RichTextBox3.Text")
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.RichTextBox4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage4.Size = New System.Drawing.Size(1128, 197)
        Me.TabPage4.TabIndex = 2
        Me.TabPage4.Text = "User licence"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'RichTextBox4
        '
        Me.RichTextBox4.Location = New System.Drawing.Point(1, 8)
        Me.RichTextBox4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.Size = New System.Drawing.Size(1122, 181)
        Me.RichTextBox4.TabIndex = 2
        Me.RichTextBox4.Text = resources.GetString("RichTextBox4.Text")
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.RTB_PI_ING)
        Me.TabPage5.Location = New System.Drawing.Point(4, 29)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage5.Size = New System.Drawing.Size(1128, 197)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "Installation process"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'RTB_PI_ING
        '
        Me.RTB_PI_ING.Location = New System.Drawing.Point(3, 4)
        Me.RTB_PI_ING.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RTB_PI_ING.Name = "RTB_PI_ING"
        Me.RTB_PI_ING.Size = New System.Drawing.Size(1118, 193)
        Me.RTB_PI_ING.TabIndex = 0
        Me.RTB_PI_ING.Text = ""
        '
        'Cbx_licencia
        '
        Me.Cbx_licencia.AutoSize = True
        Me.Cbx_licencia.Location = New System.Drawing.Point(810, 776)
        Me.Cbx_licencia.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Cbx_licencia.Name = "Cbx_licencia"
        Me.Cbx_licencia.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Cbx_licencia.Size = New System.Drawing.Size(230, 24)
        Me.Cbx_licencia.TabIndex = 24
        Me.Cbx_licencia.Text = "Acepta condiciones licencia"
        Me.Cbx_licencia.UseVisualStyleBackColor = True
        '
        'Lbl_bd
        '
        Me.Lbl_bd.AutoSize = True
        Me.Lbl_bd.Location = New System.Drawing.Point(1, -2)
        Me.Lbl_bd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_bd.Name = "Lbl_bd"
        Me.Lbl_bd.Size = New System.Drawing.Size(96, 20)
        Me.Lbl_bd.TabIndex = 2
        Me.Lbl_bd.Text = "Nombre BD:"
        '
        'Frm_Inicio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(1186, 817)
        Me.Controls.Add(Me.Cbx_licencia)
        Me.Controls.Add(Me.Txt_bd)
        Me.Controls.Add(Me.Lbl_bd)
        Me.Controls.Add(Me.But_idioma)
        Me.Controls.Add(Me.But_carpeta)
        Me.Controls.Add(Me.But_Instalar)
        Me.Controls.Add(Me.PBox_logo)
        Me.Controls.Add(Me.Gbox_SqlServer)
        Me.Controls.Add(Me.GBox_Instalacion)
        Me.Controls.Add(Me.Tbc_ing)
        Me.Controls.Add(Me.Tbc_esp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "Frm_Inicio"
        Me.Text = "Setup VisionCredit Préstamos y Ahorros Fintech Essentials v.22.1"
        CType(Me.PBox_logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbox_SqlServer.ResumeLayout(False)
        Me.Gbox_SqlServer.PerformLayout()
        Me.GBox_Instalacion.ResumeLayout(False)
        Me.GBox_Instalacion.PerformLayout()
        Me.Tbc_esp.ResumeLayout(False)
        Me.Tbp_insesp.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Tbc_ing.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_bd As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_usuario As System.Windows.Forms.Label
    Friend WithEvents Txt_usuario As System.Windows.Forms.TextBox
    Friend WithEvents Txt_contrasenya As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_contrasenya As System.Windows.Forms.Label
    Friend WithEvents Txt_directorio As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_instancias As System.Windows.Forms.Label
    Friend WithEvents PBox_logo As System.Windows.Forms.PictureBox
    Friend WithEvents Gbox_SqlServer As System.Windows.Forms.GroupBox
    Friend WithEvents GBox_Instalacion As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_Help_01 As System.Windows.Forms.Label
    Friend WithEvents But_carpeta As System.Windows.Forms.Button
    Friend WithEvents But_Instalar As System.Windows.Forms.Button
    Friend WithEvents CBox_Instancia As System.Windows.Forms.ComboBox
    Friend WithEvents But_idioma As System.Windows.Forms.Button
    Friend WithEvents Tbc_esp As System.Windows.Forms.TabControl
    Friend WithEvents Tbp_insesp As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents RTB_PI As System.Windows.Forms.RichTextBox
    Friend WithEvents Tbc_ing As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox4 As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents RTB_PI_ING As System.Windows.Forms.RichTextBox
    Friend WithEvents Cbx_licencia As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_bd As System.Windows.Forms.Label

End Class
