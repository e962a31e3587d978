' Collects the user's name, phone and e-mail along with the machine identifier, checks them, and
' opens the default mail client on a pre-filled license request. The load handler fills the
' machine code box from LisansYonetimi.GetMachineID before the send button can be used. The send
' handler validates the fields, builds the subject and body, and launches a mailto link. The form
' closes only when that launch succeeds.
Imports System.Text

Public Class KayitFormu

    ' ÖNEMLİ: Kodu alacağınız mail adresini buraya yazın
    Private Const LISANS_MAIL_ADRESI As String = "destek@ornek-firma.example"

    Private Sub KayitFormu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Lisans Talep Bilgileri"
        ' Makine ID'sini alıp kutuya yaz (kilitli olarak)
        txtMakineKodu.Text = LisansYonetimi.GetMachineID()

        Label5.Text = "Üretilen Kod:"
    End Sub

    Private Sub btnMailGonder_Click(sender As Object, e As EventArgs) Handles btnMailGonder.Click

        ' --- Basit Kontroller ---
        If String.IsNullOrWhiteSpace(txtAd.Text) OrElse String.IsNullOrWhiteSpace(txtSoyad.Text) Then
            MsgBox("Ad ve Soyad alanları boş bırakılamaz.", vbExclamation)
            Return
        End If

        ' The phone must be exactly 11 characters and pass IsNumeric, so a 10-digit number or one
        ' typed with spaces is rejected before anything is built.
        If txtTelefon.Text.Length <> 11 OrElse Not IsNumeric(txtTelefon.Text) Then
            MsgBox("Telefon numarası 11 haneli olmalıdır (örnek: 05xx1234567).", vbExclamation)
            Return
        End If

        ' Only the presence of an at sign and a dot is checked, in any order and position.
        If Not txtMail.Text.Contains("@") OrElse Not txtMail.Text.Contains(".") Then
            MsgBox("Lütfen geçerli bir e-posta adresi girin.", vbExclamation)
            Return
        End If

        ' --- MAIL GÖVDESİ OLUŞTURMA ---
        Dim Subject As String = "LISANS TALEBİ: " & txtAd.Text & " " & txtSoyad.Text

        ' Body: Kodun alınacağı bilgileri içerecek
        Dim sb As New StringBuilder()
        sb.AppendLine("Aşağıdaki bilgilerle 'Koordinat Dönüşüm' programı için aktivasyon anahtarı talep edilmektedir:")
        sb.AppendLine("---------------------------------------------------------------------------------")
        sb.AppendLine($"Adı: {txtAd.Text}")
        sb.AppendLine($"Soyadı: {txtSoyad.Text}")
        sb.AppendLine($"Telefon: {txtTelefon.Text}")
        sb.AppendLine($"E-Posta: {txtMail.Text}")
        sb.AppendLine($"Üretilen Kod: {txtMakineKodu.Text}") ' <<== BU KOD ALINACAK!
        sb.AppendLine("---------------------------------------------------------------------------------")

        ' The body travels inside a URL, so line breaks become %0A and spaces become %20 before it
        ' is appended to the mailto query. The subject gets the same space replacement separately
        ' when the link is built.
        Dim Body As String = sb.ToString().Replace(vbCrLf, "%0A").Replace(" ", "%20")

        ' --- MAIL TASLAĞINI AÇMA (mailto:) ---
        ' Bu, sistemdeki varsayılan mail istemcisini (Outlook, Thunderbird vb.) açar.
        Dim mailtoLink As String = $"mailto:{LISANS_MAIL_ADRESI}?subject={Subject.Replace(" ", "%20")}&body={Body}"

        Try
            System.Diagnostics.Process.Start(mailtoLink)
            MsgBox("Mail taslağınız hazırlandı. Lütfen açılan mail programınızdan kontrol edip GÖNDER tuşuna basmayı unutmayın.", vbInformation, "Mail Hazırlandı")
            Me.Close()
        Catch ex As Exception
            ' If the shell cannot start the mailto link, the form stays open so the user can copy
            ' the fields by hand.
            MsgBox("Mail programı başlatılamadı. Lütfen 'Üretilen Kod'unuzu ve bilgileri kopyalayıp manuel olarak " & LISANS_MAIL_ADRESI & " adresine gönderin.", vbExclamation, "Hata: Mail Programı Bulunamadı")
        End Try

    End Sub

    Private Sub btnIptal_Click(sender As Object, e As EventArgs) Handles btnIptal.Click
        Me.Close()
    End Sub

End Class
