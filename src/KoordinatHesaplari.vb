''' <summary>
''' Converts plane coordinates between Transverse Mercator projections on two datums by passing
''' through WGS84 latitude and longitude. KaynaktanWGS84eCevir inverts the source projection with
''' UTMToLatLon on GRS80 or ED50. For ED50 it then shifts the result to WGS84 through geocentric XYZ
''' and a Helmert transform. WGS84tenHedefeCevir runs the same chain the other way and re-applies
''' the 500000 false easting that UTMToLatLon removes. Projection, datum and central meridian are
''' passed on each call, and the module holds only constant ellipsoids and shift parameters.
''' </summary>
Public Module KoordinatHesaplari
#Region "Tip Tanımları"

    ''' <summary>
    ''' Koordinat sistemine uygun dönüş şeklini kullanarak çalışır
    ''' </summary>
    Public Structure CoordsGeo
        Public Lat As Double
        Public Lon As Double
        Public H As Double
        Public Sub New(ByVal latDeger As Double, ByVal lonDeger As Double, Optional ByVal hDeger As Double = 0)
            Me.Lat = latDeger : Me.Lon = lonDeger : Me.H = hDeger
        End Sub
    End Structure

    ''' <summary>
    ''' Standart UTM yönünü kullanır
    ''' (Y - X)
    ''' </summary>
    Public Structure CoordsUTM
        Public Y As Double
        Public X As Double
        Public Sub New(ByVal yDeger As Double, ByVal xDeger As Double)
            Me.Y = yDeger : Me.X = xDeger
        End Sub
    End Structure

    Public Structure CoordsXYZ
        Public X, Y, Z As Double
        Public Sub New(ByVal xDeger As Double, ByVal yDeger As Double, ByVal zDeger As Double)
            Me.X = xDeger : Me.Y = yDeger : Me.Z = zDeger
        End Sub
    End Structure

    Public Structure CoordsDMS
        Public Deg, Min As Integer
        Public Sec As Double
        Public Sub New(ByVal d As Integer, ByVal m As Integer, ByVal s As Double)
            Me.Deg = d : Me.Min = m : Me.Sec = s
        End Sub
    End Structure

    ''' <summary>
    ''' Derives the semi-minor axis and both eccentricities once from a and f, so the projection and
    ''' XYZ routines read them instead of recomputing. For GRS80, f ≈ 0.0033528 gives e² = 2f − f² ≈
    ''' 0.0066944 and e'² = e²/(1 − e²) ≈ 0.0067395.
    ''' </summary>
    Public Structure Elipsoid
        Public ReadOnly A As Double      ' Yarı Büyük Eksen
        Public ReadOnly F As Double      ' Basıklık
        Public ReadOnly B As Double      ' Yarı Küçük Eksen
        Public ReadOnly E_Kare As Double   ' Birinci Eksantriklik
        Public ReadOnly E_Us_Kare As Double  ' İkinci Eksantriklik

        Public Sub New(ByVal aDeger As Double, ByVal fDeger As Double)
            Me.A = aDeger
            Me.F = fDeger
            Me.B = aDeger * (1.0 - fDeger)
            Me.E_Kare = 2.0 * fDeger - fDeger * fDeger
            Me.E_Us_Kare = Me.E_Kare / (1.0 - Me.E_Kare)
        End Sub
    End Structure

#End Region

#Region "Sabitler ve Elipsoidler"
    ''' <summary>
    ''' Math.PI sabiti
    ''' </summary>
    Public Const PI As Double = Math.PI

    ''' <summary>
    ''' These are scale factors on the central meridian. Only the projection string "UTM 6°" selects
    ''' 0.9996, and every other string gets 1.0.
    ''' </summary>
    Private Const K0_TM3 As Double = 1.0
    Private Const K0_UTM6 As Double = 0.9996

    ''' <summary>
    ''' This translation is added to geocentric coordinates when going from WGS84 to ED50, and
    ''' subtracted when going back.
    ''' </summary>
    Private Const DX_WGS_ED50 As Double = 87
    Private Const DY_WGS_ED50 As Double = 98
    Private Const DZ_WGS_ED50 As Double = 121
    Private Const RX_WGS_ED50 As Double = 0
    Private Const RY_WGS_ED50 As Double = 0
    Private Const RZ_WGS_ED50 As Double = 0
    Private Const S_WGS_ED50 As Double = 0

    ''' <summary>
    ''' Multiply by RHO_DEG to turn radians into degrees, and by RHO_RAD to turn degrees into
    ''' radians.
    ''' </summary>
    Public Const RHO_DEG As Double = 180.0 / PI
    Public Const RHO_RAD As Double = PI / 180.0
    Public ReadOnly GRS80 As New Elipsoid(6378137.0, 1.0 / 298.257222101)
    Public ReadOnly ED50 As New Elipsoid(6378388.0, 1.0 / 297.0)
#End Region

#Region "Ana Koordinat Çevirme Fonksiyonları"

    Public Function KaynaktanWGS84eCevir(ByVal Y As Double, ByVal X As Double, ByVal KaynakPrj As String, ByVal KaynakDatum As String, ByVal KaynakDOM As Integer) As CoordsGeo
        ' The geographic case skips all projection and datum work and returns the inputs swapped,
        ' with X as latitude and Y as longitude. No datum shift is applied, even for ED50.
        If KaynakPrj = "COĞRAFİ" Then
            Return New CoordsGeo(X, Y, 0)
        End If

        Dim k0 As Double = If(KaynakPrj = "UTM 6°", K0_UTM6, K0_TM3)

        Dim TmpKoor As CoordsGeo

        ' Kaynak Datum WGS84 mü? (Dikkat: ITRF96 de WGS84 olarak ele alınmaktadır)
        If KaynakDatum = "ITRF96" OrElse KaynakDatum = "WGS84" Then
            ' UTMToLatLon is called without its southern-hemisphere flag, so the northing is taken
            ' as measured from the equator.
            TmpKoor = UTMToLatLon(Y, X, KaynakDOM, GRS80, k0)
        Else
            Dim tmpSrc As CoordsGeo = UTMToLatLon(Y, X, KaynakDOM, ED50, k0)
            ' Height enters as 0 because UTMToLatLon returns none. The H that comes back is
            ' whatever height XYZToLatLon derives after the shift.
            TmpKoor = DatumDonusumu_ED50_WGS84(tmpSrc.Lat, tmpSrc.Lon, 0) ' ED50 -> WGS84
        End If

        Return TmpKoor
    End Function

    Public Function WGS84tenHedefeCevir(ByVal EnlemWGS84 As Double, ByVal BoylamWGS84 As Double, ByVal HedefPrj As String, ByVal HedefDatum As String, ByVal HedefDOM As Integer) As CoordsUTM
        Dim k0 As Double = If(HedefPrj = "UTM 6°", K0_UTM6, K0_TM3)

        Dim TmpKoor As CoordsUTM
        If HedefDatum = "ITRF96" OrElse HedefDatum = "WGS84" Then
            TmpKoor = LatLonToUTM(EnlemWGS84, BoylamWGS84, HedefDOM, GRS80, k0)
        Else
            Dim Hedef As CoordsGeo = DatumDonusumu_WGS84_ED50(EnlemWGS84, BoylamWGS84, 0)
            TmpKoor = LatLonToUTM(Hedef.Lat, Hedef.Lon, HedefDOM, ED50, k0)
        End If

        ' LatLonToUTM returns easting relative to the central meridian, so 500000 is added here.
        ' For example, a point 10000 m east of the meridian comes out at Y = 510000.
        Return New CoordsUTM(TmpKoor.Y + 500000.0, TmpKoor.X)
    End Function

#End Region
#Region "Datum Dönüşümü"

    ''' <summary>
    ''' Enlem-boylam'dan XYZ'ye çevirir
    ''' </summary>
    Private Function LatLonToXYZ(ByVal Lat As Double, ByVal Lon As Double, ByVal h As Double, ByVal Elip As Elipsoid) As CoordsXYZ
        Dim LatRad As Double = Lat * RHO_RAD
        Dim LonRad As Double = Lon * RHO_RAD

        ' e^2 değeri, elipsoidin ilk değerlerinde saklanıyor, tekrar hesaplamaya gerek yok.
        ' Ancak, okunabilirlik için yerel değişken kullanıyoruz.
        Dim E_Kare As Double = Elip.E_Kare
        ' N is the prime vertical radius of curvature. On the equator sin is 0, so N equals A, and
        ' N grows toward the poles.
        Dim N As Double = Elip.A / Math.Sqrt(1 - E_Kare * (Math.Sin(LatRad) * Math.Sin(LatRad)))
        Dim X As Double = (N + h) * Math.Cos(LatRad) * Math.Cos(LonRad)
        Dim Y As Double = (N + h) * Math.Cos(LatRad) * Math.Sin(LonRad)
        ' Z uses N(1 − e²) rather than N because the ellipsoid is flattened along its polar axis.
        Dim Z As Double = (N * (1 - E_Kare) + h) * Math.Sin(LatRad)

        Return New CoordsXYZ(X, Y, Z)
    End Function

    ''' <summary>
    ''' XYZ'den enlem-boylam'a çevirir
    ''' </summary>
    Private Function XYZToLatLon(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal Elip As Elipsoid) As CoordsGeo
        Dim A As Double = Elip.A
        Dim E_Kare As Double = Elip.E_Kare
        Dim B As Double = Elip.B
        Dim E_Us_Kare As Double = Elip.E_Us_Kare

        Dim p As Double = Math.Sqrt(X * X + Y * Y)
        ' Beta is the parametric latitude, used only to seed the iteration with a closed-form
        ' first guess.
        Dim Beta As Double = Math.Atan((Z * A) / (p * B))

        Dim LonRad As Double = Math.Atan2(Y, X)

        Dim LatRad, N, h As Double
        Dim OldLat As Double = 0
        Dim IterasyonSayisi As Integer = 0
        Dim Tolerans As Double = 1E-12
        LatRad = Math.Atan((Z + E_Us_Kare * B * (Math.Sin(Beta) ^ 3)) / (p - E_Kare * A * (Math.Cos(Beta) ^ 3)))
        ' The latitude is iterated until successive values differ by at most 1E-12 radians or 100
        ' passes have run. Each pass recomputes N from the previous latitude.
        Do While Math.Abs(LatRad - OldLat) > Tolerans AndAlso IterasyonSayisi < 100
            OldLat = LatRad
            N = A / Math.Sqrt(1.0 - E_Kare * Math.Sin(OldLat) * Math.Sin(OldLat))
            LatRad = Math.Atan((Z + N * E_Kare * Math.Sin(OldLat)) / p)
            IterasyonSayisi = IterasyonSayisi + 1
        Loop

        N = A / Math.Sqrt(1.0 - E_Kare * Math.Sin(LatRad) * Math.Sin(LatRad))
        ' Height is the distance p divided by cos of the final latitude, minus the curvature
        ' radius N at that latitude.
        h = (p / Math.Cos(LatRad)) - N

        Return New CoordsGeo(LatRad * RHO_DEG, LonRad * RHO_DEG, h)
    End Function

    ''' <summary>
    ''' Helmert yöntemi ile 7 parametre ile dönüşüm (Genel amaçlı dönüşüm fonksiyonu)
    ''' </summary>
    Private Function HelmertTransform(ByVal X_in As Double, ByVal Y_in As Double, ByVal Z_in As Double,
                                      ByVal dx As Double, ByVal dy As Double, ByVal dz As Double,
                                      ByVal rx_rad As Double, ByVal ry_rad As Double, ByVal rz_rad As Double,
                                      ByVal s As Double) As CoordsXYZ
        Dim s1 As Double = 1.0 + s ' Ölçek faktörü

        ' This is the small-angle form of the seven-parameter transform with a linearised rotation
        ' matrix. Rotations must therefore be small values in radians, and s is a scale difference
        ' with s1 = 1 + s.
        Dim X1 As Double = dx + s1 * X_in - rz_rad * Y_in + ry_rad * Z_in
        Dim Y1 As Double = dy + rz_rad * X_in + s1 * Y_in - rx_rad * Z_in
        Dim Z1 As Double = dz - ry_rad * X_in + rx_rad * Y_in + s1 * Z_in

        Return New CoordsXYZ(X1, Y1, Z1)
    End Function

    ''' <summary>
    ''' WGS84 -> ED50 dönüşümü
    ''' </summary>
    Public Function DatumDonusumu_WGS84_ED50(ByVal Lat As Double, ByVal Lon As Double, ByVal h As Double) As CoordsGeo

        ' 1. WGS84'ten XYZ'ye çevirme (GRS80 elipsoidi kullanılır)
        Dim WGS84_XYZ_Kaynak As CoordsXYZ = LatLonToXYZ(Lat, Lon, h, GRS80)

        ' 2. ED50 parametreleri (Kullanıcı arayüzünden alınmayacak, sabit kullanılacak)
        ' The rotations and scale are all zero, so only the DX/DY/DZ shift moves the point.
        Dim drx As Double = RX_WGS_ED50 * RHO_RAD
        Dim dry As Double = RY_WGS_ED50 * RHO_RAD
        Dim drz As Double = RZ_WGS_ED50 * RHO_RAD
        ' Scale is stored in parts per million and divided down here. Rotations are stored in
        ' degrees and converted to radians just above.
        Dim s As Double = S_WGS_ED50 * 1.0E-6

        ' 3. XYZ dönüşümü (WGS84 -> ED50 için pozitif parametreler kullanılır)
        Dim ED50_XYZ_Hedef As CoordsXYZ = HelmertTransform(WGS84_XYZ_Kaynak.X, WGS84_XYZ_Kaynak.Y, WGS84_XYZ_Kaynak.Z,
                                                          DX_WGS_ED50, DY_WGS_ED50, DZ_WGS_ED50,
                                                          drx, dry, drz, s)

        ' 4. XYZ'den enlem-boylam'a çevirme (ED50 elipsoidi kullanılır)
        Return XYZToLatLon(ED50_XYZ_Hedef.X, ED50_XYZ_Hedef.Y, ED50_XYZ_Hedef.Z, ED50)
    End Function

    ''' <summary>
    ''' ED50 -> WGS84 dönüşümü
    ''' </summary>
    Public Function DatumDonusumu_ED50_WGS84(ByVal Lat As Double, ByVal Lon As Double, ByVal h As Double) As CoordsGeo

        ' 1. ED50 Enlem-Boylam'dan XYZ'ye çevirme (ED50 elipsoidi kullanılır)
        Dim ED50_XYZ_Kaynak As CoordsXYZ = LatLonToXYZ(Lat, Lon, h, ED50)

        ' 2. ED50 parametreleri (Kullanıcı arayüzünden alınmayacak, sabit kullanılacak)
        ' These are the WGS84 → ED50 constants negated, so the two functions undo each other's
        ' translation.
        Dim drx As Double = -RX_WGS_ED50 * RHO_RAD
        Dim dry As Double = -RY_WGS_ED50 * RHO_RAD
        Dim drz As Double = -RZ_WGS_ED50 * RHO_RAD
        Dim s As Double = -S_WGS_ED50 * 1.0E-6

        ' 3. XYZ dönüşümü (ED50 -> WGS84 için negatif parametreler kullanılır)
        Dim WGS84_XYZ_Hedef As CoordsXYZ = HelmertTransform(ED50_XYZ_Kaynak.X, ED50_XYZ_Kaynak.Y, ED50_XYZ_Kaynak.Z,
                                                            -DX_WGS_ED50, -DY_WGS_ED50, -DZ_WGS_ED50, drx, dry, drz, s)

        ' 4. XYZ'den enlem-boylam'a çevirme (WGS84/ITRF96 elipsoidi kullanılır)
        Return XYZToLatLon(WGS84_XYZ_Hedef.X, WGS84_XYZ_Hedef.Y, WGS84_XYZ_Hedef.Z, GRS80)
    End Function

#End Region
#Region "UTM ve CoğrafiKoordinat Dönüşümü"

    ''' <summary>
    ''' UTM yönünü kullanarak enlem-boylam'dan UTM'e dönüşüm
    ''' </summary>
    Public Function LatLonToUTM(ByVal Lat As Double, ByVal Lon As Double, ByVal DOM As Double, ByVal Elip As Elipsoid, ByVal k0 As Double) As CoordsUTM
        ' Evaluates the forward transverse Mercator series up to the sixth power of A_Tilda.
        ' A_Tilda is the longitude difference from the central meridian, in radians, multiplied by
        ' cos of the latitude.
        Dim LatRad As Double = Lat * RHO_RAD
        Dim LonRad As Double = Lon * RHO_RAD
        Dim DOMRad As Double = DOM * RHO_RAD

        Dim A As Double = Elip.A
        Dim E_Kare As Double = Elip.E_Kare
        Dim E_Dort As Double = E_Kare * E_Kare
        Dim E_Alti As Double = E_Kare * E_Kare * E_Kare

        Dim E_Us_Kare As Double = Elip.E_Us_Kare
        Dim Sin_LatRad As Double = Math.Sin(LatRad)
        Dim Cos_LatRad As Double = Math.Cos(LatRad)
        Dim Tan_LatRad As Double = Math.Tan(LatRad)

        Dim N As Double = A / Math.Sqrt(1.0 - E_Kare * (Sin_LatRad * Sin_LatRad))
        Dim T_Kare As Double = Tan_LatRad * Tan_LatRad
        Dim Ç_Kare As Double = E_Us_Kare * (Cos_LatRad * Cos_LatRad)
        Dim A_Tilda As Double = Cos_LatRad * (LonRad - DOMRad)

        ' M1 to M4 are the series coefficients of the meridian arc length M, the distance along
        ' the meridian from the equator to the latitude.
        Dim M1 As Double = 1 - E_Kare / 4 - 3 * E_Dort / 64 - 5 * E_Alti / 256
        Dim M2 As Double = 3 * E_Kare / 8 + 3 * E_Dort / 32 + 45 * E_Alti / 1024
        Dim M3 As Double = 15 * E_Dort / 256 + 45 * E_Alti / 1024
        Dim M4 As Double = 35 * E_Alti / 3072

        Dim M As Double = A * (M1 * LatRad - M2 * Math.Sin(2 * LatRad) + M3 * Math.Sin(4 * LatRad) - M4 * Math.Sin(6 * LatRad))

        Dim Northing As Double = k0 * (M + N * Tan_LatRad * (A_Tilda ^ 2 / 2 + (5 - T_Kare + 9 * Ç_Kare + 4 * Ç_Kare ^ 2) * A_Tilda ^ 4 / 24 + (61 - 58 * T_Kare + T_Kare ^ 2 + 600 * Ç_Kare - 330 * E_Us_Kare) * A_Tilda ^ 6 / 720))
        Dim Easting As Double = k0 * N * (A_Tilda + (1 - T_Kare + Ç_Kare) * A_Tilda ^ 3 / 6 + (5 - 18 * T_Kare + T_Kare ^ 2 + 72 * Ç_Kare - 58 * E_Us_Kare) * A_Tilda ^ 5 / 120)

        ' Southern latitudes get a 10000000 m false northing so their northings stay positive. The
        ' easting is returned without the 500000 offset, which callers add.
        If Lat < 0 Then Northing = Northing + 10000000

        ' Easting goes in the Y field and northing in the X field, matching the Y − X order of
        ' CoordsUTM.
        Return New CoordsUTM(Easting, Northing)
    End Function

    ''' <summary>
    ''' UTM yönünü kullanarak UTM'den CoğrafiKoordinat'a dönüşüm
    ''' </summary>
    Public Function UTMToLatLon(ByVal Easting_with_Ofset As Double, ByVal Northing As Double, ByVal DOM As Double, ByVal Elip As Elipsoid, ByVal k0 As Double, Optional ByVal GuneyYarimKure As Boolean = False) As CoordsGeo
        Dim Easting As Double = Easting_with_Ofset - 500000 ' False easting kaldırıldı (UTM için 500.000)
        ' A southern-hemisphere northing carries the 10,000,000 m offset that LatLonToUTM adds,
        ' and is reduced by it.
        If GuneyYarimKure Then Northing -= 10000000

        Dim A As Double = Elip.A
        Dim E_Kare As Double = Elip.E_Kare
        Dim E_Dort As Double = E_Kare * E_Kare
        Dim E_Alti As Double = E_Kare * E_Kare * E_Kare

        Dim M As Double = Northing / k0
        Dim M1 As Double = 1 - E_Kare / 4 - 3 * E_Dort / 64 - 5 * E_Alti / 256

        ' Mu is the rectifying latitude: M divided by A·M1 undoes the leading term of the
        ' arc-length series used in LatLonToUTM.
        Dim Mu As Double = M / (A * M1)
        Dim E1 As Double = (1 - Math.Sqrt(1 - E_Kare)) / (1 + Math.Sqrt(1 - E_Kare))
        Dim K1 As Double = 1.5 * E1 - 0.84375 * E1 ^ 3
        Dim K2 As Double = 1.3125 * E1 ^ 2 - 1.71875 * E1 ^ 4
        Dim K3 As Double = 1.5729166666666667 * E1 ^ 3
        Dim K4 As Double = 2.142578125 * E1 ^ 4

        ' Fi1 is the footpoint latitude, the latitude whose meridian arc equals northing / k0.
        Dim Fi1 As Double = Mu + K1 * Math.Sin(2 * Mu) + K2 * Math.Sin(4 * Mu) + K3 * Math.Sin(6 * Mu) + K4 * Math.Sin(8 * Mu)

        Dim SIN_Fi1 As Double = Math.Sin(Fi1)
        Dim COS_Fi1 As Double = Math.Cos(Fi1)
        Dim TAN_Fi1 As Double = Math.Tan(Fi1)
        Dim Buyuk_N1 As Double = A / Math.Sqrt(1.0 - E_Kare * SIN_Fi1 * SIN_Fi1)
        Dim Buyuk_M1 As Double = A * (1 - E_Kare) / ((1.0 - E_Kare * SIN_Fi1 * SIN_Fi1) ^ (3.0 / 2.0))
        Dim E_Us_Kare As Double = Elip.E_Us_Kare
        Dim T_Kare As Double = TAN_Fi1 * TAN_Fi1
        Dim Ç_Kare As Double = E_Us_Kare * COS_Fi1 * COS_Fi1
        ' D is the easting scaled by the footpoint curvature radius and by k0. Latitude and
        ' longitude are then corrected by series in D up to its sixth and fifth powers.
        Dim D As Double = Easting / (Buyuk_N1 * k0)
        Dim D2_Terim As Double = D * D / 2
        Dim D4_Terim As Double = (5 + 3 * T_Kare + 10 * Ç_Kare - 4 * Ç_Kare ^ 2 - 9 * E_Us_Kare) * D ^ 4 / 24
        Dim D6_Terim As Double = (61 + 90 * T_Kare + 298 * Ç_Kare + 45 * T_Kare ^ 2 - 252 * E_Us_Kare - 3 * Ç_Kare ^ 2) * D ^ 6 / 720
        Dim LatRad As Double = Fi1 - (Buyuk_N1 * TAN_Fi1 / Buyuk_M1) * (D2_Terim - D4_Terim + D6_Terim)

        Dim D3_Terim As Double = D ^ 3 / 6 * (1 + 2 * T_Kare + Ç_Kare)
        Dim D5_Katsayi As Double = (5 - 2 * Ç_Kare + 28 * T_Kare - 3 * Ç_Kare ^ 2 + 8 * E_Us_Kare + 24 * T_Kare ^ 2)
        Dim D5_Terim As Double = D ^ 5 / 120 * D5_Katsayi
        ' Longitude is the central meridian plus the series offset divided by cos of the footpoint
        ' latitude.
        Dim LonRad As Double = (DOM * RHO_RAD) + ((D - D3_Terim + D5_Terim) / COS_Fi1)

        ' h değeri sıfır olarak kabul ediliyor
        Return New CoordsGeo(LatRad * RHO_DEG, LonRad * RHO_DEG, 0)
    End Function

    Public Function FindNearestDOM(ByVal Boylam As Double, ByVal DilimGenisligi As Integer) As Integer
        Dim ClosestDOM As Integer
        If DilimGenisligi = 3 Then
            ' CInt rounds halves to even. For example, 37.4 gives 12.47 → 12 → 36, and 38 gives
            ' 12.67 → 13 → 39.
            ClosestDOM = CInt(Boylam / 3) * 3
        Else
            ' Any width other than 3 takes this path, which places central meridians on odd
            ' multiples of 3. For example, 35 gives (35 + 3) / 6 = 6.33 → 6 → 36 − 3 = 33.
            ClosestDOM = CInt(Math.Round((Boylam + 3) / 6) * 6)
            ClosestDOM = ClosestDOM - 3
        End If
        Return ClosestDOM
    End Function

#End Region
#Region "Birim Dönüşüm Fonksiyonları"

    ' Birim Dönüşümü
    Public Function DegreeToDMS(ByVal d As Double) As CoordsDMS
        ' Math.Floor returns a Double, which is narrowed to Integer here. For negative input Floor
        ' moves away from zero, so −1.5 gives degree −2 and minutes 30.
        Dim IntDeg As Integer = Math.Floor(d)
        Dim TmpMin As Double = (d - IntDeg) * 60
        Dim IntMin As Integer = Math.Floor(TmpMin)
        Dim TmpSec As Double = (TmpMin - IntMin) * 60
        ' Seconds that round up to 60 carry into the minutes, and 60 minutes into the degrees.
        If Math.Round(TmpSec, 2) >= 60 Then TmpSec = 0 : IntMin += 1
        If IntMin >= 60 Then IntMin -= 60 : IntDeg += 1

        ' Seconds are rounded to two decimals. For example, 40.9999999 gives seconds 59.99964,
        ' which round to 60.00 and trigger the carries above, ending at 41° 0' 0.
        Return New CoordsDMS(IntDeg, IntMin, Math.Round(TmpSec, 2))
    End Function

#End Region
End Module
