Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Text
Imports System.Globalization
Imports System.Management

Public Module LisansYonetimi

    Public Const DEMO_MAX_NOKTA_PER_FILE As Integer = 10
    Public Const DEMO_MAX_DOSYA_HAKKI As Integer = 50
    Public Const DEMO_MAX_SINGLE_POINT_HAKKI As Integer = 100

    ''' <summary>
    ''' Every stored value lives under this key in HKEY_CURRENT_USER, so the values are per Windows
    ''' user. Readers open the key read-only and return defaults when it is missing; writers create
    ''' it.
    ''' </summary>
    Private Const REG_PATH As String = "SOFTWARE\SystemLocalConfig\Data"
    Private Const REG_DEMO_NAME As String = "Status"
    Private Const REG_SINGLE_POINT_NAME As String = "SinglePointCount"
    Private Const REG_LICENSE_NAME As String = "LicenseKey"
    Private Const REG_LAST_RUN_DATE As String = "RunStamp"
    Private Const LICENSE_SECRET_SALT As String = "LICENSE_SECRET_SALT_PLACEHOLDER"

    ''' <summary>
    ''' Counters and the run date are written as value * EncryptKey + EncryptSalt and read back as
    ''' (stored - EncryptSalt) \ EncryptKey. For example, a count of 3 is written as 3 * 17 + 103 =
    ''' 154, and 154 reads back as (154 - 103) \ 17 = 3.
    ''' </summary>
    Private Const EncryptKey As Integer = 17
    Private Const EncryptSalt As Integer = 103

    ' Son çalıştırma tarihini Registry'den okur.
    Public Function GetLastRunDate() As Date
        Try
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_PATH)
            If key IsNot Nothing Then
                ' A missing value defaults to EncryptSalt, which decodes to 0 and so falls through
                ' to the fallback date.
                Dim storedValue As Integer = CInt(key.GetValue(REG_LAST_RUN_DATE, EncryptSalt))
                key.Close()

                ' Deşifreleme formülü
                Dim dateOleValue As Integer = (storedValue - EncryptSalt) \ EncryptKey

                ' Zero or negative results, including stored values below EncryptSalt, count as no
                ' recorded date. A conversion error also ends in the fallback below.
                If dateOleValue > 0 Then
                    Return Date.FromOADate(dateOleValue)
                End If
            End If
        Catch ex As Exception
        End Try
        Return Date.MinValue.AddDays(1)
    End Function

    Public Sub UpdateLastRunDate()
        ' Registry failures are swallowed, so a failed update leaves the previous stamp in place.
        Try
            ' Tarihi OADate değerine çevir, sonra şifrele
            Dim encryptedValue As Integer = CInt(Date.Today.ToOADate()) * EncryptKey + EncryptSalt
            Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(REG_PATH)

            key.SetValue(REG_LAST_RUN_DATE, encryptedValue, RegistryValueKind.DWord)
            key.Close()
        Catch ex As Exception
        End Try
    End Sub


    Public Function IsProgramLicensed() As Boolean
        ' The key is reread and fully verified on every call, so the machine match and expiry are
        ' checked each time, not only at activation.
        Dim licenseKey As String = GetSavedLicenseKey()
        If String.IsNullOrEmpty(licenseKey) Then Return False
        Return VerifyLicenseKey(licenseKey)
    End Function

    Public Function GetLicenseExpirationDate() As String
        Dim savedKey As String = GetSavedLicenseKey()
        If String.IsNullOrEmpty(savedKey) Then Return "Lisans Yok"

        ' Only the field count is checked here; the machine and signature fields are not, so an
        ' expired or foreign key still reports its date. An undecodable key decodes to an empty
        ' string, which splits into one field and gives the format message.
        Dim parts() As String = DecodeKey(savedKey).Split("|"c)
        If parts.Length = 3 Then
            Dim expirationDate As String = parts(1)

            Try
                Return Date.ParseExact(expirationDate, "yyyyMMdd", CultureInfo.InvariantCulture).ToShortDateString()
            Catch
                Return "Tarih Hatası"
            End Try
        End If
        Return "Format Hatası"
    End Function

    ' DEMO SAYAÇLARI - WINDOWS REGISTRY - Dosya Sayacı
    Public Function GetDemoFileCount() As Integer
        Try
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_PATH)
            If key IsNot Nothing Then
                ' A missing value decodes to 0 and a negative decode is clamped to 0. A value that
                ' cannot convert to Integer lands in the Catch and also yields 0.
                Dim storedValue As Integer = CInt(key.GetValue(REG_DEMO_NAME, EncryptSalt))
                key.Close()
                Dim count As Integer = (storedValue - EncryptSalt) \ EncryptKey
                Return If(count >= 0, count, 0)
            End If
        Catch
            Return 0
        End Try
        Return 0
    End Function

    Public Sub IncrementDemoFileCount()
        ' The counter is read, incremented and re-encoded. With no stored value yet, this writes
        ' (0 + 1) * 17 + 103 = 120. If the write fails, the counter stays unchanged.
        Dim newCount As Integer = (GetDemoFileCount() + 1) * EncryptKey + EncryptSalt
        Try
            Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(REG_PATH)
            key.SetValue(REG_DEMO_NAME, newCount, RegistryValueKind.DWord)
            key.Close()
        Catch ex As Exception
        End Try
    End Sub

    ' Tekil Nokta Sayacı
    Public Function GetDemoSinglePointCount() As Integer
        Try
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_PATH)
            If key IsNot Nothing Then
                ' Uses the same encoding and fallbacks as the file counter, under its own value
                ' name.
                Dim storedValue As Integer = CInt(key.GetValue(REG_SINGLE_POINT_NAME, EncryptSalt))
                key.Close()
                Dim count As Integer = (storedValue - EncryptSalt) \ EncryptKey
                Return If(count >= 0, count, 0)
            End If
        Catch
            Return 0
        End Try
        Return 0
    End Function

    Public Sub IncrementDemoSinglePointCount()
        Dim newCount As Integer = (GetDemoSinglePointCount() + 1) * EncryptKey + EncryptSalt
        Try
            Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(REG_PATH)
            key.SetValue(REG_SINGLE_POINT_NAME, newCount, RegistryValueKind.DWord)
            key.Close()
        Catch ex As Exception
        End Try
    End Sub


    ' GET: Tam lisans anahtarını Registry'den çeker
    Private Function GetSavedLicenseKey() As String
        Try
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_PATH)
            If key IsNot Nothing Then
                ' A missing value yields an empty string, which IsProgramLicensed and
                ' GetLicenseExpirationDate treat as no license.
                Dim value As String = CStr(key.GetValue(REG_LICENSE_NAME, ""))
                key.Close()
                Return value
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return ""
    End Function

    ' Kullanıcıdan gelen anahtarı kaydeder
    Public Function VerifyAndSaveLicense(ByVal keyFromUser As String) As Boolean
        ' The key is stored exactly as passed, not in decoded form, and only after it verifies for
        ' this machine. A failed registry write returns False even though the key itself was
        ' valid.
        If VerifyLicenseKey(keyFromUser) Then
            Try
                Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(REG_PATH) 'Key varsa yazar, yoksa oluşturur.
                key.SetValue(REG_LICENSE_NAME, keyFromUser, RegistryValueKind.String)
                key.Close()
                Return True
            Catch
                Return False
            End Try
        End If
        Return False
    End Function

    ' Kayitli anahtarı doğrular
    Private Function VerifyLicenseKey(ByVal keyToVerify As String) As Boolean
        Try
            ' Kullanıcı girdisini çöz
            Dim decodedString As String = DecodeKey(keyToVerify)
            Dim currentMachineID As String = GetMachineID()
            ' The decoded key must have exactly three '|'-separated fields: machine ID, expiry
            ' date as yyyyMMdd, and a signature that must equal LICENSE_SECRET_SALT ordinally.
            Dim parts() As String = decodedString.Split("|"c)

            If parts.Length <> 3 Then Return False

            Dim keyMachineID As String = parts(0)
            Dim keyExpirationDateString As String = parts(1)
            Dim keySignature As String = parts(2)

            ' 1. Makine ID Kontrolü
            If Not String.Equals(keyMachineID, currentMachineID, StringComparison.Ordinal) Then
                Return False
            End If

            ' 2. Şifre/İmza Kontrolü
            If Not String.Equals(keySignature, LICENSE_SECRET_SALT, StringComparison.Ordinal) Then
                Return False
            End If

            ' 3. Tarih Kontrolü
            Dim keyExpirationDate As Date
            If Date.TryParseExact(keyExpirationDateString, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, keyExpirationDate) Then
                ' Expiry is inclusive and compared on dates without time: the key still passes on
                ' its expiry day and fails from the next day.
                If Date.Now.Date > keyExpirationDate.Date Then
                    Return False
                End If
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Anahtarı temizleyip ters çevirir ve Base64'ten çözer
    Private Function DecodeKey(ByVal keyToVerify As String) As String
        Try
            ' 1. Girdiyi temizle
            Dim cleanKey As String = keyToVerify.Replace(" ", "").Replace("-", "").Trim()
            If cleanKey.Length = 0 Then Return ""

            ' 2. TERSİNE ÇEVİR (Ters Manipülasyonu Geri Al)
            Dim keyChars() As Char = cleanKey.ToCharArray()
            Array.Reverse(keyChars)
            Dim reversedBase64Key As String = New String(keyChars)
            ' 3. PADDING EKLE (Base64 Onarımı)
            Dim paddingNeeded As Integer = (4 - (reversedBase64Key.Length Mod 4)) Mod 4
            reversedBase64Key &= New String("="c, paddingNeeded)
            Dim decodedBytes As Byte() = Convert.FromBase64String(reversedBase64Key)
            Dim decodedString As String = Encoding.UTF8.GetString(decodedBytes)

            Return decodedString

        Catch
            ' Hata varsa, dönüşüm yapılamadı.
            Return ""
        End Try
    End Function

    ' Bu makine kodunu kullanıcı programda görür, lisans almak için lazım olur.
    Public Function GetMachineID() As String
        Try
            Dim serialNumber As String = "UNKNOWN_DEVICE_ID"

            ' Seri numarasını al (önce fiziksel disk, bulunamazsa anakart)
            Dim searcher As New ManagementObjectSearcher("SELECT SerialNumber FROM Win32_PhysicalMedia")
            For Each queryObj As ManagementObject In searcher.Get()
                If queryObj("SerialNumber") IsNot Nothing Then
                    serialNumber = queryObj("SerialNumber").ToString().Trim()
                    Exit For ' İlk geçerli seri numarasını al ve çık
                End If
            Next

            ' The board query runs only when no disk entry had a non-null serial. A disk serial
            ' that trims to empty skips it and ends in the ERROR_ fallback below.
            If serialNumber = "UNKNOWN_DEVICE_ID" Then
                searcher = New ManagementObjectSearcher("SELECT SerialNumber FROM Win32_BaseBoard")
                For Each queryObj As ManagementObject In searcher.Get()
                    If queryObj("SerialNumber") IsNot Nothing Then
                        serialNumber = "MB-" & queryObj("SerialNumber").ToString().Trim()
                        Exit For
                    End If
                Next
            End If

            ' AŞIRI DEĞİŞKENLİKLERİ ENGELLEME (Temizleme)
            Dim cleanCore As New StringBuilder()
            ' The serial is uppercased and only letters, digits and hyphens are kept, so " ab
            ' 12_cd " becomes "AB12CD". Any change to this cleanup alters the ID, and existing
            ' keys then fail the machine check.
            For Each c As Char In serialNumber.ToUpper().Trim()
                If Char.IsLetterOrDigit(c) OrElse c = "-"c Then
                    cleanCore.Append(c)
                End If
            Next

            Dim cleanID As String = cleanCore.ToString()
            ' An empty result falls back to ERROR_ plus the uppercased computer name, the same
            ' value the Catch returns when the WMI queries throw.
            Return If(cleanID.Length > 0, cleanID, "ERROR_" & Environment.MachineName.ToUpper())

        Catch
            Return "ERROR_" & Environment.MachineName.ToUpper()
        End Try
    End Function


End Module
