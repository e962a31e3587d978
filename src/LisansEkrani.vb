''' <summary>
''' Lets the user see this machine's code and enter an activation key, while LisansYonetimi does all
''' checking and storage. On load it reads the saved license and locks the buy, key entry and
''' activate controls when the license verifies. A successful activation locks them the same way,
''' sets IsActivated and closes the form with DialogResult.OK. The close button returns Cancel
''' instead. The buy button only opens KayitFormu modally and changes no license state.
''' </summary>
Public Class LisansEkrani
    Public IsActivated As Boolean = False
    Private Const DESTEK_MAIL_ADRESI As String = "lisans@destek.example"

    Private Sub LisansEkrani_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The code shown here is the one a key must carry in its first field, because
            ' verification calls GetMachineID again and compares the two ordinally.
            txtMachineID.Text = LisansYonetimi.GetMachineID()
        Catch ex As Exception
            txtMachineID.Text = "Kod Alınamadı!"
        End Try

        ' An expired key or one issued for another machine also fails this check, so those users
        ' get the entry controls enabled again.
        If LisansYonetimi.IsProgramLicensed() Then
            btnBuy.Enabled = False
            txtActivationKey.Enabled = False
            btnActivate.Enabled = False
            btnActivate.Text = "ETKİNLEŞTİRİLDİ"
        Else
            btnBuy.Enabled = True
            txtActivationKey.Enabled = True
            btnActivate.Enabled = True
            btnActivate.Text = "Etkinleştir"
        End If
    End Sub

    Private Sub btnActivate_Click(sender As Object, e As EventArgs) Handles btnActivate.Click
        If String.IsNullOrWhiteSpace(txtActivationKey.Text) Then
            MsgBox("Lütfen size gönderilen aktivasyon anahtarını girin.", MsgBoxStyle.Exclamation, "Eksik Anahtar")
            Exit Sub
        End If

        ' Only outer whitespace is trimmed here; DecodeKey later removes inner spaces and hyphens
        ' as well.
        If LisansYonetimi.VerifyAndSaveLicense(txtActivationKey.Text.Trim()) Then
            btnBuy.Enabled = False
            txtActivationKey.Enabled = False
            btnActivate.Enabled = False
            btnActivate.Text = "ETKİNLEŞTİRİLDİ"
            IsActivated = True
            MsgBox("Aktivasyon başarılı! KoorDon tam sürüm olarak etkinleştirildi. Değişikliklerin uygulanması için program yeniden başlatılacak.", MsgBoxStyle.Information, "Başarı")

            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox("Aktivasyon anahtarı geçersiz veya bu makine için değil. Lütfen anahtarınızı ve makine kodunuzu kontrol edin.", MsgBoxStyle.Critical, "Aktivasyon Başarısız")
        End If
    End Sub

    Private Sub btnBuy_Click(sender As Object, e As EventArgs) Handles btnBuy.Click
        ' Using disposes the registration form once its modal dialog returns.
        Using formRegister As New KayitFormu()
            formRegister.ShowDialog()
        End Using
    End Sub

    Private Sub btnKapat_Click(sender As Object, e As EventArgs) Handles btnKapat.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
