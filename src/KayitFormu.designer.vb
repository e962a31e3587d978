<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KayitFormu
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAd = New System.Windows.Forms.TextBox()
        Me.txtSoyad = New System.Windows.Forms.TextBox()
        Me.txtTelefon = New System.Windows.Forms.TextBox()
        Me.txtMail = New System.Windows.Forms.TextBox()
        Me.txtMakineKodu = New System.Windows.Forms.TextBox()
        Me.btnIptal = New System.Windows.Forms.Button()
        Me.btnMailGonder = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Adınız:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Soyadınız:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Telefon:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(30, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "E-Posta Adresiniz:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(30, 150)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Kod:"
        '
        'txtAd
        '
        Me.txtAd.Location = New System.Drawing.Point(123, 27)
        Me.txtAd.Name = "txtAd"
        Me.txtAd.Size = New System.Drawing.Size(134, 20)
        Me.txtAd.TabIndex = 5
        '
        'txtSoyad
        '
        Me.txtSoyad.Location = New System.Drawing.Point(123, 57)
        Me.txtSoyad.Name = "txtSoyad"
        Me.txtSoyad.Size = New System.Drawing.Size(134, 20)
        Me.txtSoyad.TabIndex = 6
        '
        'txtTelefon
        '
        Me.txtTelefon.Location = New System.Drawing.Point(123, 87)
        Me.txtTelefon.Name = "txtTelefon"
        Me.txtTelefon.Size = New System.Drawing.Size(134, 20)
        Me.txtTelefon.TabIndex = 7
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(123, 117)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(134, 20)
        Me.txtMail.TabIndex = 8
        '
        'txtMakineKodu
        '
        Me.txtMakineKodu.Location = New System.Drawing.Point(123, 147)
        Me.txtMakineKodu.Name = "txtMakineKodu"
        Me.txtMakineKodu.ReadOnly = True
        Me.txtMakineKodu.Size = New System.Drawing.Size(134, 20)
        Me.txtMakineKodu.TabIndex = 9
        '
        'btnIptal
        '
        Me.btnIptal.Location = New System.Drawing.Point(33, 210)
        Me.btnIptal.Name = "btnIptal"
        Me.btnIptal.Size = New System.Drawing.Size(100, 23)
        Me.btnIptal.TabIndex = 10
        Me.btnIptal.Text = "İptal"
        Me.btnIptal.UseVisualStyleBackColor = True
        '
        'btnMailGonder
        '
        Me.btnMailGonder.Location = New System.Drawing.Point(159, 210)
        Me.btnMailGonder.Name = "btnMailGonder"
        Me.btnMailGonder.Size = New System.Drawing.Size(97, 23)
        Me.btnMailGonder.TabIndex = 11
        Me.btnMailGonder.Text = "Bilgileri Gönder"
        Me.btnMailGonder.UseVisualStyleBackColor = True
        '
        'KayitFormu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(296, 270)
        Me.Controls.Add(Me.btnMailGonder)
        Me.Controls.Add(Me.btnIptal)
        Me.Controls.Add(Me.txtMakineKodu)
        Me.Controls.Add(Me.txtMail)
        Me.Controls.Add(Me.txtTelefon)
        Me.Controls.Add(Me.txtSoyad)
        Me.Controls.Add(Me.txtAd)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "KayitFormu"
        Me.Text = "KayitFormu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtAd As TextBox
    Friend WithEvents txtSoyad As TextBox
    Friend WithEvents txtTelefon As TextBox
    Friend WithEvents txtMail As TextBox
    Friend WithEvents txtMakineKodu As TextBox
    Friend WithEvents btnIptal As Button
    Friend WithEvents btnMailGonder As Button
End Class
