''' <summary>
''' Holds one point's source coordinates and, once Hesapla has run, its WGS84 latitude and
''' longitude, its 3° and 6° zone numbers, and Y/X in ITRF96 and ED50 for each zone width. The
''' constructor fills only No, KaynakY and KaynakX. Every other field stays zero until Hesapla is
''' called with the source projection, datum and zone. DosyaOku builds such points from a text file
''' without computing them.
''' </summary>
Public Class Nokta
    Public No As String
    Public KaynakY, KaynakX As Double

    Public WGS84_Enlem, WGS84_Boylam As Double
    Public DOM_3 As Integer
    Public Y_3_ITRF, X_3_ITRF As Double
    Public Y_3_ED50, X_3_ED50 As Double
    Public DOM_6 As Integer
    Public Y_6_ED50, X_6_ED50 As Double
    Public Y_6_ITRF, X_6_ITRF As Double

    Public Sub New(no As String, y As Double, x As Double)
        Me.No = no
        Me.KaynakY = y
        Me.KaynakX = x

    End Sub

    ''' <summary>
    ''' Kaynak sistemden WGS84'e, oradan 3° ve 6° dilimlerde ITRF96 ve ED50'ye çevirip tüm alanları doldurur.
    ''' </summary>
    Public Sub Hesapla(ByVal KaynakPrj As String, ByVal KaynakDatum As String, ByVal KaynakDOM As Integer)
        Dim geo As CoordsGeo = KaynaktanWGS84eCevir(KaynakY, KaynakX, KaynakPrj, KaynakDatum, KaynakDOM)
        WGS84_Enlem = geo.Lat
        WGS84_Boylam = geo.Lon
        ' Both zone numbers are derived from the WGS84 longitude. Each zone number is shared by
        ' the ITRF96 and ED50 results of its width, so each pair uses the same zone.
        DOM_3 = FindNearestDOM(geo.Lon, 3)
        DOM_6 = FindNearestDOM(geo.Lon, 6)

        Dim hedef As CoordsUTM = WGS84tenHedefeCevir(geo.Lat, geo.Lon, "TM 3°", "ITRF96", DOM_3)
        Y_3_ITRF = hedef.Y : X_3_ITRF = hedef.X
        hedef = WGS84tenHedefeCevir(geo.Lat, geo.Lon, "TM 3°", "ED50", DOM_3)
        Y_3_ED50 = hedef.Y : X_3_ED50 = hedef.X
        hedef = WGS84tenHedefeCevir(geo.Lat, geo.Lon, "UTM 6°", "ED50", DOM_6)
        Y_6_ED50 = hedef.Y : X_6_ED50 = hedef.X
        hedef = WGS84tenHedefeCevir(geo.Lat, geo.Lon, "UTM 6°", "ITRF96", DOM_6)
        Y_6_ITRF = hedef.Y : X_6_ITRF = hedef.X
    End Sub

    ''' <summary>
    ''' Her satırda bir nokta: "No Y X", boşluk, sekme veya ';' ile ayrılmış, ondalık ayırıcı her kültürde '.'.
    ''' Okunamayan satır atlanır.
    ''' </summary>
    Public Shared Function DosyaOku(ByVal DosyaYolu As String) As List(Of Nokta)
        Dim noktalar As New List(Of Nokta)
        For Each satir As String In File.ReadAllLines(DosyaYolu)
            ' Empty entries are dropped, so repeated separators such as "; " count as one. A point
            ' number containing a space gives four parts and the line is skipped, as is a header
            ' line whose coordinate fields fail to parse.
            Dim parca() As String = satir.Split(New Char() {" "c, ControlChars.Tab, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim y, x As Double
            If parca.Length = 3 AndAlso Double.TryParse(parca(1), NumberStyles.Float, CultureInfo.InvariantCulture, y) _
                AndAlso Double.TryParse(parca(2), NumberStyles.Float, CultureInfo.InvariantCulture, x) Then
                noktalar.Add(New Nokta(parca(0), y, x))
            End If
        Next
        Return noktalar
    End Function
End Class
