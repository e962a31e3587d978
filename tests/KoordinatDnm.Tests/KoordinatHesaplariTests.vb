''' <summary>
''' Checks the coordinate module against figures computed outside it: the same WGS84 point written
''' in four grid and datum combinations, a southern-hemisphere round trip, points on a zone's
''' meridian, datum shifts, zone choice and degree splitting. Two helpers give independent
''' references. One is a Simpson's-rule meridian arc. The other turns geographic coordinates into
''' geocentric X, Y and Z, so the datum shift can be measured in metres.
''' </summary>
Public Class KoordinatHesaplariTests

    ' Meridian arc of GRS80 from the equator, by Simpson's rule over the radius of curvature in
    ' the meridian: a figure worked out apart from the module's series.
    Private Shared Function MeridyenYayi(ByVal enlem As Double) As Double
        Dim e2 As Double = GRS80.E_Kare
        ' Simpson's rule needs an even number of intervals, and 2000 keeps the integration error
        ' far below a millimetre.
        Dim n As Integer = 2000
        Dim h As Double = enlem * RHO_RAD / n
        Dim toplam As Double = 0
        For i As Integer = 0 To n
            Dim p As Double = i * h
            Dim m As Double = GRS80.A * (1 - e2) / (1 - e2 * Math.Sin(p) ^ 2) ^ 1.5
            ' The weights run 1, 4, 2, 4, …, 2, 4, 1 across the 2001 samples.
            toplam += m * If(i = 0 OrElse i = n, 1, If(i Mod 2 = 1, 4, 2))
        Next
        Return toplam * h / 3
    End Function

    Private Shared Function XYZ(ByVal g As CoordsGeo, ByVal elip As Elipsoid) As Double()
        Dim p As Double = g.Lat * RHO_RAD, l As Double = g.Lon * RHO_RAD
        Dim n As Double = elip.A / Math.Sqrt(1 - elip.E_Kare * Math.Sin(p) ^ 2)
        Return {(n + g.H) * Math.Cos(p) * Math.Cos(l), (n + g.H) * Math.Cos(p) * Math.Sin(l), (n * (1 - elip.E_Kare) + g.H) * Math.Sin(p)}
    End Function

    <Theory>
    <InlineData("UTM 6°", "ITRF96", 33, 650000.0, 4350000.0)>
    <InlineData("UTM 6°", "ED50", 33, 650035.732, 4350176.815)>
    <InlineData("TM 3°", "WGS84", 36, 391225.321, 4351056.144)>
    <InlineData("TM 3°", "ED50", 36, 391252.808, 4351231.968)>
    Public Sub IzgaradanWGS84eVeGeriMilimetreIcindeDoner(prj As String, datum As String, dom As Integer, y As Double, x As Double)
        Dim geo As CoordsGeo = KaynaktanWGS84eCevir(y, x, prj, datum, dom)
        ' Worked out apart from this code (Krüger series, exact datum shift): the WGS84 point.
        Assert.Equal(39.2863882, geo.Lat, 6)
        Assert.Equal(34.7392463, geo.Lon, 6)
        Dim geri As CoordsUTM = WGS84tenHedefeCevir(geo.Lat, geo.Lon, prj, datum, dom)
        ' Each system must map to the WGS84 point and back to within a millimetre on both axes.
        Assert.InRange(geri.Y - y, -0.001, 0.001)
        Assert.InRange(geri.X - x, -0.001, 0.001)
    End Sub

    <Fact>
    Public Sub GuneyYarimKureNoktasiGeriDoner()
        Dim utm As CoordsUTM = LatLonToUTM(-30, 34, 33, GRS80, 0.9996)
        Dim geo As CoordsGeo = UTMToLatLon(utm.Y + 500000, utm.X, 33, GRS80, 0.9996, True)
        Assert.Equal(-30.0, geo.Lat, 6)
        Assert.Equal(34.0, geo.Lon, 6)
    End Sub

    <Fact>
    Public Sub OrtaMeridyendekiNoktaYayUzunluguVerir()
        Dim utm As CoordsUTM = WGS84tenHedefeCevir(39, 33, "UTM 6°", "ITRF96", 33)
        Assert.Equal(500000.0, utm.Y)
        ' On the meridian of zone 33 the easting is exactly 500000 and the northing is the arc
        ' scaled by 0.9996 for UTM. For TM 3° the northing is the arc itself.
        Assert.InRange(utm.X - 0.9996 * MeridyenYayi(39), -0.001, 0.001)
        Dim tm As CoordsUTM = WGS84tenHedefeCevir(39, 33, "TM 3°", "ITRF96", 33)
        Assert.InRange(tm.X - MeridyenYayi(39), -0.001, 0.001)
    End Sub

    <Fact>
    Public Sub CografiGirdiOlduguGibiGecer()
        Dim geo As CoordsGeo = KaynaktanWGS84eCevir(32.5, 39.9, "COĞRAFİ", "ED50", 0)
        Assert.Equal(39.9, geo.Lat)
        Assert.Equal(32.5, geo.Lon)
    End Sub

    <Fact>
    Public Sub DatumKaydirmasiSabitlerKadarTasirVeGeriGetirir()
        Dim wgs As New CoordsGeo(39.5, 32.8, 0)
        Dim ed As CoordsGeo = DatumDonusumu_WGS84_ED50(wgs.Lat, wgs.Lon, wgs.H)
        Dim once As Double() = XYZ(wgs, GRS80), sonra As Double() = XYZ(ed, ED50)
        ' Starting from zero height, the ED50 point lies 87, 98 and 121 m off the WGS84 one on the
        ' three geocentric axes. The reverse shift returns the latitude and longitude to nine
        ' decimals.
        Assert.Equal(87.0, sonra(0) - once(0), 3)
        Assert.Equal(98.0, sonra(1) - once(1), 3)
        Assert.Equal(121.0, sonra(2) - once(2), 3)

        Dim geri As CoordsGeo = DatumDonusumu_ED50_WGS84(ed.Lat, ed.Lon, ed.H)
        Assert.Equal(wgs.Lat, geri.Lat, 9)
        Assert.Equal(wgs.Lon, geri.Lon, 9)
        Assert.Equal(0.0, geri.H, 3)
    End Sub

    <Theory>
    <InlineData(31.6, 3, 33)>
    <InlineData(35.9, 6, 33)>
    Public Sub EnYakinDOMBulunur(boylam As Double, genislik As Integer, beklenen As Integer)
        ' Each case lies just under half a zone width from 33 (1.4 of 3 and 2.9 of 6), so it tests
        ' the edge of the rounding.
        Assert.Equal(beklenen, FindNearestDOM(boylam, genislik))
    End Sub

    <Fact>
    Public Sub DereceDakikaSaniyeyeCevrilir()
        Dim dms As CoordsDMS = DegreeToDMS(39.123456)
        ' Here 0.123456 × 60 = 7.40736 gives 7 minutes, and 0.40736 × 60 = 24.4416 seconds. That
        ' result must be rounded to 24.44 for the values to compare equal.
        Assert.Equal(New CoordsDMS(39, 7, 24.44), dms)
        ' Negative angles: the degree is the next lower integer, minutes and seconds add to it.
        Assert.Equal(New CoordsDMS(-2, 30, 0), DegreeToDMS(-1.5))
    End Sub
End Class
