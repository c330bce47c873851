<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAyarBaglanti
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAyarBaglanti))
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.btnFisTipi = New System.Windows.Forms.Button()
        Me.txtFisTipi = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtsql = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboxVeriTabani = New System.Windows.Forms.ComboBox()
        Me.btnKasaAra = New System.Windows.Forms.Button()
        Me.txtKasaKodu = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnFaturaTipi = New System.Windows.Forms.Button()
        Me.txtFaturaTipi = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btneFaturaTipi = New System.Windows.Forms.Button()
        Me.txteFaturaTipi = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbStokKodu = New System.Windows.Forms.CheckBox()
        Me.cbStokAciklamasi = New System.Windows.Forms.CheckBox()
        Me.cbStokSinifi = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboxStokSinifi = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFisLimit = New System.Windows.Forms.TextBox()
        Me.chkEarsiv = New System.Windows.Forms.CheckBox()
        Me.chkIskonto = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPwd
        '
        Me.txtPwd.Location = New System.Drawing.Point(131, 60)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(137, 20)
        Me.txtPwd.TabIndex = 2
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(131, 34)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(137, 20)
        Me.txtUser.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Parola :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Kullanıcı Adı :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Veri Tabanı :"
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(161, 338)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(108, 23)
        Me.BtnSave.TabIndex = 11
        Me.BtnSave.Text = "Kaydet Kapat"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'btnFisTipi
        '
        Me.btnFisTipi.Location = New System.Drawing.Point(193, 136)
        Me.btnFisTipi.Name = "btnFisTipi"
        Me.btnFisTipi.Size = New System.Drawing.Size(25, 23)
        Me.btnFisTipi.TabIndex = 5
        Me.btnFisTipi.Text = "..."
        Me.btnFisTipi.UseVisualStyleBackColor = True
        '
        'txtFisTipi
        '
        Me.txtFisTipi.Location = New System.Drawing.Point(131, 138)
        Me.txtFisTipi.Name = "txtFisTipi"
        Me.txtFisTipi.Size = New System.Drawing.Size(54, 20)
        Me.txtFisTipi.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 141)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Fiş Tipi :"
        '
        'txtsql
        '
        Me.txtsql.Location = New System.Drawing.Point(132, 9)
        Me.txtsql.Name = "txtsql"
        Me.txtsql.Size = New System.Drawing.Size(137, 20)
        Me.txtsql.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Sql Sunucu:"
        '
        'cboxVeriTabani
        '
        Me.cboxVeriTabani.FormattingEnabled = True
        Me.cboxVeriTabani.Location = New System.Drawing.Point(132, 86)
        Me.cboxVeriTabani.Name = "cboxVeriTabani"
        Me.cboxVeriTabani.Size = New System.Drawing.Size(137, 21)
        Me.cboxVeriTabani.TabIndex = 3
        '
        'btnKasaAra
        '
        Me.btnKasaAra.Location = New System.Drawing.Point(193, 111)
        Me.btnKasaAra.Name = "btnKasaAra"
        Me.btnKasaAra.Size = New System.Drawing.Size(25, 23)
        Me.btnKasaAra.TabIndex = 47
        Me.btnKasaAra.Text = "..."
        Me.btnKasaAra.UseVisualStyleBackColor = True
        '
        'txtKasaKodu
        '
        Me.txtKasaKodu.Location = New System.Drawing.Point(131, 113)
        Me.txtKasaKodu.Name = "txtKasaKodu"
        Me.txtKasaKodu.Size = New System.Drawing.Size(54, 20)
        Me.txtKasaKodu.TabIndex = 46
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 116)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Kasa Kodu :"
        '
        'btnFaturaTipi
        '
        Me.btnFaturaTipi.Location = New System.Drawing.Point(193, 162)
        Me.btnFaturaTipi.Name = "btnFaturaTipi"
        Me.btnFaturaTipi.Size = New System.Drawing.Size(25, 23)
        Me.btnFaturaTipi.TabIndex = 50
        Me.btnFaturaTipi.Text = "..."
        Me.btnFaturaTipi.UseVisualStyleBackColor = True
        '
        'txtFaturaTipi
        '
        Me.txtFaturaTipi.Location = New System.Drawing.Point(131, 164)
        Me.txtFaturaTipi.Name = "txtFaturaTipi"
        Me.txtFaturaTipi.Size = New System.Drawing.Size(54, 20)
        Me.txtFaturaTipi.TabIndex = 49
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 167)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Fatura Tipi :"
        '
        'btneFaturaTipi
        '
        Me.btneFaturaTipi.Location = New System.Drawing.Point(193, 188)
        Me.btneFaturaTipi.Name = "btneFaturaTipi"
        Me.btneFaturaTipi.Size = New System.Drawing.Size(25, 23)
        Me.btneFaturaTipi.TabIndex = 53
        Me.btneFaturaTipi.Text = "..."
        Me.btneFaturaTipi.UseVisualStyleBackColor = True
        '
        'txteFaturaTipi
        '
        Me.txteFaturaTipi.Location = New System.Drawing.Point(131, 190)
        Me.txteFaturaTipi.Name = "txteFaturaTipi"
        Me.txteFaturaTipi.Size = New System.Drawing.Size(54, 20)
        Me.txteFaturaTipi.TabIndex = 52
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 193)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 54
        Me.Label8.Text = "e-Fatura Tipi :"
        '
        'cbStokKodu
        '
        Me.cbStokKodu.AutoSize = True
        Me.cbStokKodu.Location = New System.Drawing.Point(6, 19)
        Me.cbStokKodu.Name = "cbStokKodu"
        Me.cbStokKodu.Size = New System.Drawing.Size(77, 17)
        Me.cbStokKodu.TabIndex = 55
        Me.cbStokKodu.Text = "Ürün Kodu"
        Me.cbStokKodu.UseVisualStyleBackColor = True
        '
        'cbStokAciklamasi
        '
        Me.cbStokAciklamasi.AutoSize = True
        Me.cbStokAciklamasi.Location = New System.Drawing.Point(6, 42)
        Me.cbStokAciklamasi.Name = "cbStokAciklamasi"
        Me.cbStokAciklamasi.Size = New System.Drawing.Size(76, 17)
        Me.cbStokAciklamasi.TabIndex = 56
        Me.cbStokAciklamasi.Text = "Açıklaması"
        Me.cbStokAciklamasi.UseVisualStyleBackColor = True
        '
        'cbStokSinifi
        '
        Me.cbStokSinifi.AutoSize = True
        Me.cbStokSinifi.Location = New System.Drawing.Point(119, 19)
        Me.cbStokSinifi.Name = "cbStokSinifi"
        Me.cbStokSinifi.Size = New System.Drawing.Size(49, 17)
        Me.cbStokSinifi.TabIndex = 57
        Me.cbStokSinifi.Text = "Sınıf "
        Me.cbStokSinifi.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboxStokSinifi)
        Me.GroupBox1.Controls.Add(Me.cbStokKodu)
        Me.GroupBox1.Controls.Add(Me.cbStokSinifi)
        Me.GroupBox1.Controls.Add(Me.cbStokAciklamasi)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 265)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(257, 67)
        Me.GroupBox1.TabIndex = 58
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fişte Görünecek Ürün Bilgileri"
        '
        'cboxStokSinifi
        '
        Me.cboxStokSinifi.FormattingEnabled = True
        Me.cboxStokSinifi.Location = New System.Drawing.Point(114, 40)
        Me.cboxStokSinifi.Name = "cboxStokSinifi"
        Me.cboxStokSinifi.Size = New System.Drawing.Size(92, 21)
        Me.cboxStokSinifi.TabIndex = 58
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 219)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 59
        Me.Label9.Text = "Fiş Limiti:"
        '
        'txtFisLimit
        '
        Me.txtFisLimit.Location = New System.Drawing.Point(131, 216)
        Me.txtFisLimit.Name = "txtFisLimit"
        Me.txtFisLimit.Size = New System.Drawing.Size(137, 20)
        Me.txtFisLimit.TabIndex = 60
        '
        'chkEarsiv
        '
        Me.chkEarsiv.AutoSize = True
        Me.chkEarsiv.Location = New System.Drawing.Point(224, 166)
        Me.chkEarsiv.Name = "chkEarsiv"
        Me.chkEarsiv.Size = New System.Drawing.Size(58, 17)
        Me.chkEarsiv.TabIndex = 61
        Me.chkEarsiv.Text = "e-Arşiv"
        Me.chkEarsiv.UseVisualStyleBackColor = True
        '
        'chkIskonto
        '
        Me.chkIskonto.AutoSize = True
        Me.chkIskonto.Location = New System.Drawing.Point(132, 242)
        Me.chkIskonto.Name = "chkIskonto"
        Me.chkIskonto.Size = New System.Drawing.Size(120, 17)
        Me.chkIskonto.TabIndex = 62
        Me.chkIskonto.Text = "Iskonto Görünmesin"
        Me.chkIskonto.UseVisualStyleBackColor = True
        '
        'frmAyarBaglanti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(281, 369)
        Me.Controls.Add(Me.chkIskonto)
        Me.Controls.Add(Me.chkEarsiv)
        Me.Controls.Add(Me.txtFisLimit)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btneFaturaTipi)
        Me.Controls.Add(Me.txteFaturaTipi)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnFaturaTipi)
        Me.Controls.Add(Me.txtFaturaTipi)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnKasaAra)
        Me.Controls.Add(Me.txtKasaKodu)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboxVeriTabani)
        Me.Controls.Add(Me.txtsql)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnFisTipi)
        Me.Controls.Add(Me.txtFisTipi)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPwd)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAyarBaglanti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bağlantı Ayarları"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents btnFisTipi As System.Windows.Forms.Button
    Friend WithEvents txtFisTipi As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtsql As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboxVeriTabani As System.Windows.Forms.ComboBox
    Friend WithEvents btnKasaAra As System.Windows.Forms.Button
    Friend WithEvents txtKasaKodu As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnFaturaTipi As System.Windows.Forms.Button
    Friend WithEvents txtFaturaTipi As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btneFaturaTipi As System.Windows.Forms.Button
    Friend WithEvents txteFaturaTipi As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbStokKodu As System.Windows.Forms.CheckBox
    Friend WithEvents cbStokAciklamasi As System.Windows.Forms.CheckBox
    Friend WithEvents cbStokSinifi As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboxStokSinifi As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFisLimit As System.Windows.Forms.TextBox
    Friend WithEvents chkEarsiv As System.Windows.Forms.CheckBox
    Friend WithEvents chkIskonto As System.Windows.Forms.CheckBox
End Class
