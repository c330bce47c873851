<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAyarGenel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAyarGenel))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFirmaVergiNo = New System.Windows.Forms.TextBox()
        Me.cboxWindows = New System.Windows.Forms.CheckBox()
        Me.txtOKCSeriNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Firma Vergi Nu:"
        '
        'txtFirmaVergiNo
        '
        Me.txtFirmaVergiNo.Location = New System.Drawing.Point(97, 26)
        Me.txtFirmaVergiNo.Name = "txtFirmaVergiNo"
        Me.txtFirmaVergiNo.Size = New System.Drawing.Size(100, 20)
        Me.txtFirmaVergiNo.TabIndex = 1
        '
        'cboxWindows
        '
        Me.cboxWindows.AutoSize = True
        Me.cboxWindows.Location = New System.Drawing.Point(12, 87)
        Me.cboxWindows.Name = "cboxWindows"
        Me.cboxWindows.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cboxWindows.Size = New System.Drawing.Size(159, 17)
        Me.cboxWindows.TabIndex = 2
        Me.cboxWindows.Text = "Windows ile Birlikte Başlasın"
        Me.cboxWindows.UseVisualStyleBackColor = True
        '
        'txtOKCSeriNo
        '
        Me.txtOKCSeriNo.Location = New System.Drawing.Point(97, 52)
        Me.txtOKCSeriNo.Name = "txtOKCSeriNo"
        Me.txtOKCSeriNo.Size = New System.Drawing.Size(100, 20)
        Me.txtOKCSeriNo.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "ÖKC Seri Nu:"
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(81, 124)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(116, 23)
        Me.BtnSave.TabIndex = 12
        Me.BtnSave.Text = "Kaydet Kapat"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'frmAyarGenel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(214, 175)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.txtOKCSeriNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboxWindows)
        Me.Controls.Add(Me.txtFirmaVergiNo)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAyarGenel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmAyarGenel"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFirmaVergiNo As System.Windows.Forms.TextBox
    Friend WithEvents cboxWindows As System.Windows.Forms.CheckBox
    Friend WithEvents txtOKCSeriNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnSave As System.Windows.Forms.Button
End Class
