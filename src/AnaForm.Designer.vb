<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnaForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbProjeksiyon = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbDatum = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudDOM = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.btnHesapla = New System.Windows.Forms.Button()
        Me.btnDosyaAc = New System.Windows.Forms.Button()
        Me.btnLisans = New System.Windows.Forms.Button()
        Me.dgvSonuclar = New System.Windows.Forms.DataGridView()
        CType(Me.nudDOM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSonuclar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Projeksiyon:"
        '
        'cmbProjeksiyon
        '
        Me.cmbProjeksiyon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProjeksiyon.Items.AddRange(New Object() {"UTM 6°", "TM 3°", "COĞRAFİ"})
        Me.cmbProjeksiyon.Location = New System.Drawing.Point(85, 12)
        Me.cmbProjeksiyon.Name = "cmbProjeksiyon"
        Me.cmbProjeksiyon.Size = New System.Drawing.Size(90, 21)
        Me.cmbProjeksiyon.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(190, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Datum:"
        '
        'cmbDatum
        '
        Me.cmbDatum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDatum.Items.AddRange(New Object() {"ITRF96", "WGS84", "ED50"})
        Me.cmbDatum.Location = New System.Drawing.Point(240, 12)
        Me.cmbDatum.Name = "cmbDatum"
        Me.cmbDatum.Size = New System.Drawing.Size(80, 21)
        Me.cmbDatum.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(335, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "DOM:"
        '
        'nudDOM
        '
        Me.nudDOM.Location = New System.Drawing.Point(375, 12)
        Me.nudDOM.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.nudDOM.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.nudDOM.Name = "nudDOM"
        Me.nudDOM.Size = New System.Drawing.Size(55, 20)
        Me.nudDOM.TabIndex = 5
        Me.nudDOM.Value = New Decimal(New Integer() {33, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Y:"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(35, 42)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(110, 20)
        Me.txtY.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(155, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "X:"
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(178, 42)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(110, 20)
        Me.txtX.TabIndex = 9
        '
        'btnHesapla
        '
        Me.btnHesapla.Location = New System.Drawing.Point(300, 40)
        Me.btnHesapla.Name = "btnHesapla"
        Me.btnHesapla.Size = New System.Drawing.Size(80, 24)
        Me.btnHesapla.TabIndex = 10
        Me.btnHesapla.Text = "Hesapla"
        Me.btnHesapla.UseVisualStyleBackColor = True
        '
        'btnDosyaAc
        '
        Me.btnDosyaAc.Location = New System.Drawing.Point(390, 40)
        Me.btnDosyaAc.Name = "btnDosyaAc"
        Me.btnDosyaAc.Size = New System.Drawing.Size(80, 24)
        Me.btnDosyaAc.TabIndex = 11
        Me.btnDosyaAc.Text = "Dosya Aç"
        Me.btnDosyaAc.UseVisualStyleBackColor = True
        '
        'btnLisans
        '
        Me.btnLisans.Location = New System.Drawing.Point(480, 40)
        Me.btnLisans.Name = "btnLisans"
        Me.btnLisans.Size = New System.Drawing.Size(80, 24)
        Me.btnLisans.TabIndex = 12
        Me.btnLisans.Text = "Lisans"
        Me.btnLisans.UseVisualStyleBackColor = True
        '
        'dgvSonuclar
        '
        Me.dgvSonuclar.AllowUserToAddRows = False
        Me.dgvSonuclar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSonuclar.Location = New System.Drawing.Point(12, 75)
        Me.dgvSonuclar.Name = "dgvSonuclar"
        Me.dgvSonuclar.ReadOnly = True
        Me.dgvSonuclar.Size = New System.Drawing.Size(960, 375)
        Me.dgvSonuclar.TabIndex = 13
        '
        'AnaForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 461)
        Me.Controls.Add(Me.dgvSonuclar)
        Me.Controls.Add(Me.btnLisans)
        Me.Controls.Add(Me.btnDosyaAc)
        Me.Controls.Add(Me.btnHesapla)
        Me.Controls.Add(Me.txtX)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtY)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nudDOM)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbDatum)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbProjeksiyon)
        Me.Controls.Add(Me.Label1)
        Me.Name = "AnaForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "KoorDon"
        CType(Me.nudDOM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSonuclar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cmbProjeksiyon As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbDatum As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents nudDOM As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents txtY As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtX As TextBox
    Friend WithEvents btnHesapla As Button
    Friend WithEvents btnDosyaAc As Button
    Friend WithEvents btnLisans As Button
    Friend WithEvents dgvSonuclar As DataGridView
End Class
