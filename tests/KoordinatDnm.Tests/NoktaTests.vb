''' <summary>
''' Checks that one Nokta fills every output system from a single source point, and that DosyaOku
''' reads a point file. Reading must skip a malformed line, accept several separators and parse
''' decimal points under a Turkish culture.
''' </summary>
Public Class NoktaTests

    <Fact>
    Public Sub TekilNoktaTumSistemlereCevrilir()
        Dim n As New Nokta("1", 650000, 4350000)
        n.Hesapla("UTM 6°", "ITRF96", 33)

        ' Worked out apart from this code: Krüger series and an exact ED50 shift on the same constants.
        Assert.Equal(39.2863882, n.WGS84_Enlem, 6)
        Assert.Equal(34.7392463, n.WGS84_Boylam, 6)
        Assert.Equal(36, n.DOM_3)
        Assert.Equal(33, n.DOM_6)
        ' The values come in pairs of Y and X for 3° ITRF96, 3° ED50, 6° ED50 and 6° ITRF96. The
        ' last pair is the input itself, since the source system is UTM 6° ITRF96.
        Dim beklenen As Double() = {391225.321, 4351056.144, 391252.808, 4351231.968, 650035.732, 4350176.815, 650000.0, 4350000.0}
        Dim bulunan As Double() = {n.Y_3_ITRF, n.X_3_ITRF, n.Y_3_ED50, n.X_3_ED50, n.Y_6_ED50, n.X_6_ED50, n.Y_6_ITRF, n.X_6_ITRF}
        For i As Integer = 0 To beklenen.Length - 1
            Assert.InRange(bulunan(i) - beklenen(i), -0.002, 0.002)
        Next
    End Sub

    <Fact>
    Public Sub NoktaDosyasiOkunurBozukSatirAtlanir()
        Dim yol As String = Path.GetTempFileName()
        Dim kultur As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            ' Points are split by space, by semicolon and by tab, and the line with no numbers
            ' must be dropped.
            File.WriteAllLines(yol, {"A1 650000.5 4350000", "bozuk satır", "A2;500000" & ControlChars.Tab & "4320000.25"})
            ' The decimal point is '.' whatever the culture: in Turkish it is ','.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("tr-TR")
            Dim noktalar As List(Of Nokta) = Nokta.DosyaOku(yol)

            Assert.Equal({"A1", "A2"}, noktalar.Select(Function(n) n.No))
            Assert.Equal(650000.5, noktalar(0).KaynakY)
            Assert.Equal(4320000.25, noktalar(1).KaynakX)
            noktalar(1).Hesapla("TM 3°", "ITRF96", 33)
            ' An easting of 500000 puts the point on meridian 33, so the longitude comes out as
            ' exactly 33.
            Assert.Equal(33.0, noktalar(1).WGS84_Boylam, 9)
            Assert.Equal(500000.0, noktalar(1).Y_3_ITRF, 6)
        Finally
            Thread.CurrentThread.CurrentCulture = kultur
            File.Delete(yol)
        End Try
    End Sub
End Class
