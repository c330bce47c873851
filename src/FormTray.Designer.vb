<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTray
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTray))
        Me.TimerOku = New System.Windows.Forms.Timer(Me.components)
        Me.nKasaNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lNetTutar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Musteri = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IslemTipi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lFaturaNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AlisVerisID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSecileniGonder = New System.Windows.Forms.Button()
        Me.dgv1 = New System.Windows.Forms.DataGridView()
        Me.tpEksikFis = New System.Windows.Forms.TabPage()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.btnSonFis = New System.Windows.Forms.Button()
        Me.btnX = New System.Windows.Forms.Button()
        Me.ntfy = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cntMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AyarlarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BaglantıToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EArşivToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramıKapatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpOkcIslem = New System.Windows.Forms.TabPage()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnZ = New System.Windows.Forms.Button()
        Me.btnFisIptal = New System.Windows.Forms.Button()
        Me.btnBankaModu = New System.Windows.Forms.Button()
        Me.btnTEST = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblDurum = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tcMenu = New System.Windows.Forms.TabControl()
        Me.TimerConnection = New System.Windows.Forms.Timer(Me.components)
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpEksikFis.SuspendLayout()
        Me.cntMenu.SuspendLayout()
        Me.tpOkcIslem.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tcMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerOku
        '
        '
        'nKasaNo
        '
        Me.nKasaNo.DataPropertyName = "nKasaNo"
        Me.nKasaNo.HeaderText = "KasaNo"
        Me.nKasaNo.Name = "nKasaNo"
        Me.nKasaNo.ReadOnly = True
        Me.nKasaNo.Visible = False
        Me.nKasaNo.Width = 70
        '
        'lNetTutar
        '
        Me.lNetTutar.DataPropertyName = "lNetTutar"
        Me.lNetTutar.HeaderText = "Tutar"
        Me.lNetTutar.Name = "lNetTutar"
        Me.lNetTutar.ReadOnly = True
        Me.lNetTutar.Width = 57
        '
        'Musteri
        '
        Me.Musteri.DataPropertyName = "Musteri"
        Me.Musteri.HeaderText = "Muşteri"
        Me.Musteri.Name = "Musteri"
        Me.Musteri.ReadOnly = True
        Me.Musteri.Width = 66
        '
        'IslemTipi
        '
        Me.IslemTipi.DataPropertyName = "IslemTipi"
        Me.IslemTipi.HeaderText = "İşlem Tipi"
        Me.IslemTipi.Name = "IslemTipi"
        Me.IslemTipi.ReadOnly = True
        Me.IslemTipi.Width = 76
        '
        'lFaturaNo
        '
        Me.lFaturaNo.DataPropertyName = "lFaturaNo"
        Me.lFaturaNo.HeaderText = "Fis/Fatura No"
        Me.lFaturaNo.Name = "lFaturaNo"
        Me.lFaturaNo.ReadOnly = True
        Me.lFaturaNo.Width = 97
        '
        'AlisVerisID
        '
        Me.AlisVerisID.DataPropertyName = "AlisVerisID"
        Me.AlisVerisID.HeaderText = "AlisVerisID"
        Me.AlisVerisID.Name = "AlisVerisID"
        Me.AlisVerisID.ReadOnly = True
        Me.AlisVerisID.Visible = False
        Me.AlisVerisID.Width = 82
        '
        'btnSecileniGonder
        '
        Me.btnSecileniGonder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSecileniGonder.Location = New System.Drawing.Point(0, 4)
        Me.btnSecileniGonder.Name = "btnSecileniGonder"
        Me.btnSecileniGonder.Size = New System.Drawing.Size(309, 23)
        Me.btnSecileniGonder.TabIndex = 1
        Me.btnSecileniGonder.Text = "Seçilen İşlemi Tekrar Gönder"
        Me.btnSecileniGonder.UseVisualStyleBackColor = True
        '
        'dgv1
        '
        Me.dgv1.AllowUserToAddRows = False
        Me.dgv1.AllowUserToDeleteRows = False
        Me.dgv1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgv1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgv1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AlisVerisID, Me.lFaturaNo, Me.IslemTipi, Me.Musteri, Me.lNetTutar, Me.nKasaNo})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial Narrow", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv1.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv1.Location = New System.Drawing.Point(0, 31)
        Me.dgv1.Margin = New System.Windows.Forms.Padding(0)
        Me.dgv1.MultiSelect = False
        Me.dgv1.Name = "dgv1"
        Me.dgv1.ReadOnly = True
        Me.dgv1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv1.Size = New System.Drawing.Size(309, 98)
        Me.dgv1.TabIndex = 0
        '
        'tpEksikFis
        '
        Me.tpEksikFis.Controls.Add(Me.btnSecileniGonder)
        Me.tpEksikFis.Controls.Add(Me.dgv1)
        Me.tpEksikFis.Location = New System.Drawing.Point(4, 22)
        Me.tpEksikFis.Name = "tpEksikFis"
        Me.tpEksikFis.Padding = New System.Windows.Forms.Padding(3)
        Me.tpEksikFis.Size = New System.Drawing.Size(311, 163)
        Me.tpEksikFis.TabIndex = 1
        Me.tpEksikFis.Text = "Tamamlanmayan İşlemler"
        Me.tpEksikFis.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        '
        'btnSonFis
        '
        Me.btnSonFis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSonFis.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnSonFis.FlatAppearance.BorderSize = 0
        Me.btnSonFis.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSonFis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btnSonFis.Location = New System.Drawing.Point(94, 0)
        Me.btnSonFis.Name = "btnSonFis"
        Me.btnSonFis.Size = New System.Drawing.Size(123, 72)
        Me.btnSonFis.TabIndex = 11
        Me.btnSonFis.Text = "Son Fişi Yeniden Yazdır"
        Me.btnSonFis.UseVisualStyleBackColor = False
        '
        'btnX
        '
        Me.btnX.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnX.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.btnX.FlatAppearance.BorderSize = 0
        Me.btnX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btnX.Location = New System.Drawing.Point(0, 0)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(94, 64)
        Me.btnX.TabIndex = 6
        Me.btnX.Text = "X Raporu"
        Me.btnX.UseVisualStyleBackColor = False
        '
        'ntfy
        '
        Me.ntfy.ContextMenuStrip = Me.cntMenu
        Me.ntfy.Icon = CType(resources.GetObject("ntfy.Icon"), System.Drawing.Icon)
        Me.ntfy.Text = "ntbl POS"
        Me.ntfy.Visible = True
        '
        'cntMenu
        '
        Me.cntMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AyarlarToolStripMenuItem, Me.ProgramıKapatToolStripMenuItem})
        Me.cntMenu.Name = "cntMenu"
        Me.cntMenu.Size = New System.Drawing.Size(157, 48)
        Me.cntMenu.Text = "ntbl POS MENU"
        '
        'AyarlarToolStripMenuItem
        '
        Me.AyarlarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GenelToolStripMenuItem, Me.BaglantıToolStripMenuItem, Me.EArşivToolStripMenuItem})
        Me.AyarlarToolStripMenuItem.Name = "AyarlarToolStripMenuItem"
        Me.AyarlarToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.AyarlarToolStripMenuItem.Text = "Ayarlar"
        '
        'GenelToolStripMenuItem
        '
        Me.GenelToolStripMenuItem.Name = "GenelToolStripMenuItem"
        Me.GenelToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.GenelToolStripMenuItem.Text = "Genel"
        '
        'BaglantıToolStripMenuItem
        '
        Me.BaglantıToolStripMenuItem.Name = "BaglantıToolStripMenuItem"
        Me.BaglantıToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.BaglantıToolStripMenuItem.Text = "Baglantı"
        '
        'EArşivToolStripMenuItem
        '
        Me.EArşivToolStripMenuItem.Name = "EArşivToolStripMenuItem"
        Me.EArşivToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.EArşivToolStripMenuItem.Text = "e-Arşiv"
        '
        'ProgramıKapatToolStripMenuItem
        '
        Me.ProgramıKapatToolStripMenuItem.Name = "ProgramıKapatToolStripMenuItem"
        Me.ProgramıKapatToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ProgramıKapatToolStripMenuItem.Text = "Programı Kapat"
        '
        'tpOkcIslem
        '
        Me.tpOkcIslem.Controls.Add(Me.Button1)
        Me.tpOkcIslem.Controls.Add(Me.btnSonFis)
        Me.tpOkcIslem.Controls.Add(Me.btnX)
        Me.tpOkcIslem.Controls.Add(Me.btnZ)
        Me.tpOkcIslem.Controls.Add(Me.btnFisIptal)
        Me.tpOkcIslem.Controls.Add(Me.btnBankaModu)
        Me.tpOkcIslem.Controls.Add(Me.btnTEST)
        Me.tpOkcIslem.Location = New System.Drawing.Point(4, 22)
        Me.tpOkcIslem.Margin = New System.Windows.Forms.Padding(0)
        Me.tpOkcIslem.Name = "tpOkcIslem"
        Me.tpOkcIslem.Size = New System.Drawing.Size(311, 163)
        Me.tpOkcIslem.TabIndex = 0
        Me.tpOkcIslem.Text = "ÖKC İşlemleri"
        Me.tpOkcIslem.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.Gold
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Button1.Location = New System.Drawing.Point(0, 53)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 110)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "ÖKC Bağlantısını Kes"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnZ
        '
        Me.btnZ.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZ.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnZ.FlatAppearance.BorderSize = 0
        Me.btnZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btnZ.Location = New System.Drawing.Point(217, 57)
        Me.btnZ.Name = "btnZ"
        Me.btnZ.Size = New System.Drawing.Size(98, 71)
        Me.btnZ.TabIndex = 5
        Me.btnZ.Text = "Z Raporu"
        Me.btnZ.UseVisualStyleBackColor = False
        '
        'btnFisIptal
        '
        Me.btnFisIptal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFisIptal.BackColor = System.Drawing.Color.Red
        Me.btnFisIptal.FlatAppearance.BorderSize = 0
        Me.btnFisIptal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFisIptal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btnFisIptal.Location = New System.Drawing.Point(94, 57)
        Me.btnFisIptal.Name = "btnFisIptal"
        Me.btnFisIptal.Size = New System.Drawing.Size(124, 110)
        Me.btnFisIptal.TabIndex = 10
        Me.btnFisIptal.Text = "Fişi İptal Et"
        Me.btnFisIptal.UseVisualStyleBackColor = False
        '
        'btnBankaModu
        '
        Me.btnBankaModu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBankaModu.BackColor = System.Drawing.Color.Lavender
        Me.btnBankaModu.FlatAppearance.BorderSize = 0
        Me.btnBankaModu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBankaModu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btnBankaModu.Location = New System.Drawing.Point(217, 0)
        Me.btnBankaModu.Name = "btnBankaModu"
        Me.btnBankaModu.Size = New System.Drawing.Size(94, 64)
        Me.btnBankaModu.TabIndex = 8
        Me.btnBankaModu.Text = "Banka Modu"
        Me.btnBankaModu.UseVisualStyleBackColor = False
        '
        'btnTEST
        '
        Me.btnTEST.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTEST.BackColor = System.Drawing.Color.Moccasin
        Me.btnTEST.FlatAppearance.BorderSize = 0
        Me.btnTEST.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTEST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btnTEST.Location = New System.Drawing.Point(217, 113)
        Me.btnTEST.Name = "btnTEST"
        Me.btnTEST.Size = New System.Drawing.Size(94, 50)
        Me.btnTEST.TabIndex = 9
        Me.btnTEST.Text = "Test "
        Me.btnTEST.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblDurum)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.tcMenu)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(0, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(319, 261)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'lblDurum
        '
        Me.lblDurum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDurum.Location = New System.Drawing.Point(4, 7)
        Me.lblDurum.Name = "lblDurum"
        Me.lblDurum.Size = New System.Drawing.Size(315, 56)
        Me.lblDurum.TabIndex = 14
        Me.lblDurum.Text = "Label2"
        Me.lblDurum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(232, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Bms SDK 4"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tcMenu
        '
        Me.tcMenu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMenu.Controls.Add(Me.tpOkcIslem)
        Me.tcMenu.Controls.Add(Me.tpEksikFis)
        Me.tcMenu.Location = New System.Drawing.Point(0, 66)
        Me.tcMenu.Name = "tcMenu"
        Me.tcMenu.SelectedIndex = 0
        Me.tcMenu.Size = New System.Drawing.Size(319, 189)
        Me.tcMenu.TabIndex = 9
        '
        'TimerConnection
        '
        '
        'FormTray
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(318, 257)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormTray"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "quasaFen"
        Me.TopMost = True
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEksikFis.ResumeLayout(False)
        Me.cntMenu.ResumeLayout(False)
        Me.tpOkcIslem.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tcMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimerOku As System.Windows.Forms.Timer
    Friend WithEvents nKasaNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lNetTutar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Musteri As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IslemTipi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lFaturaNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AlisVerisID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSecileniGonder As System.Windows.Forms.Button
    Friend WithEvents dgv1 As System.Windows.Forms.DataGridView
    Friend WithEvents tpEksikFis As System.Windows.Forms.TabPage
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnSonFis As System.Windows.Forms.Button
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents ntfy As System.Windows.Forms.NotifyIcon
    Friend WithEvents cntMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AyarlarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BaglantıToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EArşivToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramıKapatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpOkcIslem As System.Windows.Forms.TabPage
    Friend WithEvents btnTEST As System.Windows.Forms.Button
    Friend WithEvents btnZ As System.Windows.Forms.Button
    Friend WithEvents btnFisIptal As System.Windows.Forms.Button
    Friend WithEvents btnBankaModu As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tcMenu As System.Windows.Forms.TabControl
    Friend WithEvents TimerConnection As System.Windows.Forms.Timer
    Friend WithEvents lblDurum As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
