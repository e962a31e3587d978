''' <summary>
''' Converts coordinates typed in or read from a text file into several grid systems and lists each
''' point as one grid row, with the license and demo state gating the work. On load it compares the
''' stored last-run date with today and closes if the clock has gone back, then stores today, sets
''' the title from the license state and builds fifteen columns. Both conversion paths follow the
''' same steps: check the demo limit, build a Nokta, call Hesapla with the chosen projection, datum
''' and zone number, and add the row with SatirEkle. A demo counter goes up only after the rows are
''' added.
''' </summary>
Public Class AnaForm

    Private Sub AnaForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Saat geri alınmışsa program çalışmaz
        If LisansYonetimi.GetLastRunDate() > Date.Today Then
            MsgBox("Sistem tarihi geri alınmış görünüyor. Lütfen tarihi düzeltip programı yeniden başlatın.", MsgBoxStyle.Critical, "Tarih Hatası")
            Me.Close()
            ' Without this Return the rest of Load would still run after Close and would store the
            ' wrong date.
            Return
        End If
        LisansYonetimi.UpdateLastRunDate()

        If LisansYonetimi.IsProgramLicensed() Then
            Me.Text = "KoorDon - Lisans Bitiş: " & LisansYonetimi.GetLicenseExpirationDate()
        Else
            Me.Text = "KoorDon - DEMO"
        End If

        ' Choosing the first entries keeps the combo Text values from being empty when a later
        ' click passes them to Hesapla.
        cmbProjeksiyon.SelectedIndex = 0
        cmbDatum.SelectedIndex = 0
        ' The header order must match the argument order in SatirEkle, because rows are added by
        ' position.
        For Each baslik As String In {"No", "Y", "X", "Enlem", "Boylam",
                                      "DOM 3°", "Y 3° ITRF96", "X 3° ITRF96", "Y 3° ED50", "X 3° ED50",
                                      "DOM 6°", "Y 6° ED50", "X 6° ED50", "Y 6° ITRF96", "X 6° ITRF96"}
            dgvSonuclar.Columns.Add(baslik, baslik)
        Next
    End Sub

    Private Sub btnHesapla_Click(sender As Object, e As EventArgs) Handles btnHesapla.Click
        Dim y, x As Double
        ' Parsing uses the current culture, so under Turkish settings the decimal separator typed
        ' here is a comma.
        If Not Double.TryParse(txtY.Text, NumberStyles.Float, CultureInfo.CurrentCulture, y) OrElse
           Not Double.TryParse(txtX.Text, NumberStyles.Float, CultureInfo.CurrentCulture, x) Then
            MsgBox("Lütfen Y ve X için geçerli birer sayı girin.", MsgBoxStyle.Exclamation, "Eksik Değer")
            Return
        End If

        Dim demo As Boolean = Not LisansYonetimi.IsProgramLicensed()
        ' The limit is checked before any work, and the counter goes up on the last line, so a
        ' click that fails during Hesapla uses up nothing.
        If demo AndAlso DemoSiniriDoldu(LisansYonetimi.GetDemoSinglePointCount(), DEMO_MAX_SINGLE_POINT_HAKKI, "tekil nokta") Then Return

        ' The point number is the row count plus one, so with 3 rows listed the new point is "4".
        Dim n As New Nokta((dgvSonuclar.Rows.Count + 1).ToString(), y, x)
        n.Hesapla(cmbProjeksiyon.Text, cmbDatum.Text, CInt(nudDOM.Value))
        SatirEkle(n)
        If demo Then LisansYonetimi.IncrementDemoSinglePointCount()
    End Sub

    Private Sub btnDosyaAc_Click(sender As Object, e As EventArgs) Handles btnDosyaAc.Click
        Dim demo As Boolean = Not LisansYonetimi.IsProgramLicensed()
        ' The file limit is checked before the dialog opens, and cancelling the dialog or picking
        ' a file with no points counts nothing.
        If demo AndAlso DemoSiniriDoldu(LisansYonetimi.GetDemoFileCount(), DEMO_MAX_DOSYA_HAKKI, "dosya işleme") Then Return

        Using dlg As New OpenFileDialog()
            dlg.Filter = "Metin Dosyaları (*.txt)|*.txt|Tüm Dosyalar (*.*)|*.*"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return

            Dim noktalar As List(Of Nokta) = Nokta.DosyaOku(dlg.FileName)
            If noktalar.Count = 0 Then
                MsgBox("Dosyada okunabilen nokta bulunamadı. Her satır ""No Y X"" biçiminde olmalıdır.", MsgBoxStyle.Exclamation, "Nokta Yok")
                Return
            End If

            If demo AndAlso noktalar.Count > DEMO_MAX_NOKTA_PER_FILE Then
                MsgBox("Demo sürümde bir dosyadan yalnızca ilk " & DEMO_MAX_NOKTA_PER_FILE & " nokta dönüştürülür.", MsgBoxStyle.Information, "Demo Sınırı")
                ' In demo mode only the first points are kept, and the file still counts as one
                ' use however many points it had.
                noktalar = noktalar.GetRange(0, DEMO_MAX_NOKTA_PER_FILE)
            End If

            For Each n As Nokta In noktalar
                n.Hesapla(cmbProjeksiyon.Text, cmbDatum.Text, CInt(nudDOM.Value))
                SatirEkle(n)
            Next
            If demo Then LisansYonetimi.IncrementDemoFileCount()
        End Using
    End Sub

    Private Sub btnLisans_Click(sender As Object, e As EventArgs) Handles btnLisans.Click
        LisansEkraniniAc()
    End Sub

    ' Demo hakkı dolmuşsa uyarır ve lisans ekranını açar
    Private Function DemoSiniriDoldu(ByVal kullanilan As Integer, ByVal sinir As Integer, ByVal hak As String) As Boolean
        ' A right is used up once the count reaches the limit: with a limit of 10 and 9 uses it
        ' returns False, so the tenth use goes ahead.
        If kullanilan < sinir Then Return False
        MsgBox("Demo sürümdeki " & sinir & " " & hak & " hakkınız dolmuştur. Tam sürüm için etkinleştirin.", MsgBoxStyle.Exclamation, "Demo Sınırı")
        LisansEkraniniAc()
        Return True
    End Function

    Private Sub LisansEkraniniAc()
        Using frmLisans As New LisansEkrani()
            ' The remaining count shown is always the file count, even when the single-point limit
            ' opened this screen.
            Dim kalanHak As Integer = DEMO_MAX_DOSYA_HAKKI - LisansYonetimi.GetDemoFileCount()
            frmLisans.lblInfo.Text = frmLisans.lblInfo.Text.Replace("X", kalanHak.ToString())
            If frmLisans.ShowDialog(Me) = DialogResult.OK AndAlso frmLisans.IsActivated Then
                ' The restart happens only after a confirmed activation, so Load runs again and
                ' reads the new license state.
                Application.Restart()
            End If
        End Using
    End Sub

    Private Sub SatirEkle(ByVal n As Nokta)
        ' Grid values are shown to three decimals, which is millimetres.
        dgvSonuclar.Rows.Add(n.No, n.KaynakY, n.KaynakX, DMS(n.WGS84_Enlem), DMS(n.WGS84_Boylam),
                             n.DOM_3, n.Y_3_ITRF.ToString("F3"), n.X_3_ITRF.ToString("F3"), n.Y_3_ED50.ToString("F3"), n.X_3_ED50.ToString("F3"),
                             n.DOM_6, n.Y_6_ED50.ToString("F3"), n.X_6_ED50.ToString("F3"), n.Y_6_ITRF.ToString("F3"), n.X_6_ITRF.ToString("F3"))
    End Sub

    Private Shared Function DMS(ByVal derece As Double) As String
        Dim d As CoordsDMS = DegreeToDMS(derece)
        ' For example, 39.123456 gives 39° 7' 24.44".
        Return d.Deg & "° " & d.Min & "' " & d.Sec.ToString("0.00") & """"
    End Function

End Class
