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
End Class
