' Mono keeps HKEY_CURRENT_USER under $HOME/.mono/registry: the README's test command gives the
' run a HOME of its own, and each test here starts from an empty key.
Public Class LisansYonetimiTests

    Public Sub New()
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\SystemLocalConfig\Data", False)
    End Sub

    <Fact>
    Public Sub AnahtarYokkenDemoModundadir()
        Assert.False(IsProgramLicensed())
        Assert.Equal("Lisans Yok", GetLicenseExpirationDate())
    End Sub

    <Theory>
    <InlineData("ABCD-EFGH-IJKL-MNOP")>
    <InlineData("?")>
    Public Sub UydurmaAnahtarReddedilirVeKaydedilmez(anahtar As String)
        Assert.False(VerifyAndSaveLicense(anahtar))
        Assert.False(IsProgramLicensed())
        Assert.Equal("Lisans Yok", GetLicenseExpirationDate())
    End Sub

    <Fact>
    Public Sub DemoSayaclariSifirdanBirerArtar()
        Assert.Equal(0, GetDemoFileCount())
        Assert.Equal(0, GetDemoSinglePointCount())
        IncrementDemoFileCount()
        IncrementDemoFileCount()
        IncrementDemoSinglePointCount()
        Assert.Equal(2, GetDemoFileCount())
        Assert.Equal(1, GetDemoSinglePointCount())
    End Sub

    <Fact>
    Public Sub SonCalismaTarihiBugunOlarakSaklanir()
        UpdateLastRunDate()
        Assert.Equal(Date.Today, GetLastRunDate())
    End Sub
End Class
