Imports System.Math
Module Mod_LatLonConversions

    ''' <summary>
    ''' Latitude steps: 10 degrees, 1 degree, 2.5 minutes, 15 seconds, 0.625 seconds.
    ''' </summary>
    Private Const Lat_Box_1 As Integer = 10 'Grid square field is 10 degrees
    Private Const Lat_Box_2 As Integer = 1 'Grid square square is 1 degrees
    Private Const Lat_Box_3 As Double = 2.5 / 60 'Grid sub square is 2.5 minutes
    Private Const Lat_Box_4 As Double = 0.25 / 60 'Grid sub square divided by 10
    Private Const Lat_Box_5 As Double = 0.25 / 60 / 24 'Divided by 24 again

    'Local constants
    Private Const Lon_Box_1 As Integer = 20 'Grid square field is 20 degrees
    ''' <summary>
    ''' Each longitude step is twice the latitude step at the same level.
    ''' </summary>
    Private Const Lon_Box_2 As Double = 2 'Grid square square is 2 degrees
    Private Const Lon_Box_3 As Double = 5 / 60 'Grid sub square is 5 minutes
    Private Const Lon_Box_4 As Double = 0.5 / 60 'Grid sub square divided by 10
    Private Const Lon_Box_5 As Double = 0.5 / 60 / 24 'Divided by 24 again

    Public Sub Test()
        Dim Lat As Double
        Dim Lon As Double
        MH2latlon("JO31WX75", Lat, Lon)
    End Sub

    ''' <summary>
    ''' Decodes a 6, 8 or 10 character locator into the south-west corner of its box, not the
    ''' centre. Fewer than 6 characters makes Asc fail on an empty Mid result.
    ''' </summary>
    Public Sub MH2latlon(ByVal strMH As String, ByRef dblLat As Double, ByRef dblLong As Double)

        ' Letters are decoded as an offset from "A", so lowercase input must be uppercased first.
        strMH = UCase(strMH)

    'Get the individual grid numbers
        Dim re_1 As Integer
        Dim re_2 As Integer
        Dim sq_1 As Integer
        Dim sq_2 As Integer
        Dim ssq_1 As Integer
        Dim ssq_2 As Integer

    ' The odd positions hold longitude and the even positions hold latitude. Letters count from
    ' "A" and digits from "0".
    re_1 = Asc(Mid(strMH, 1, 1)) - 65 'Field of 10 degrees
    re_2 = Asc(Mid(strMH, 2, 1)) - 65 'Field of 10 degrees
    sq_1 = Asc(Mid(strMH, 3, 1)) - 48 'Square of 1 degree
    sq_2 = Asc(Mid(strMH, 4, 1)) - 48 'Square of 1 degree
    ssq_1 = Asc(Mid(strMH, 5, 1)) - 65 'Subsquare of 2.5/60 degrees
    ssq_2 = Asc(Mid(strMH, 6, 1)) - 65 'Subsquare of 2.5/60 degrees

        Dim sssq_1 As Integer 'Subsubsquare digit
        Dim sssq_2 As Integer 'Subsubsquare digit

        If Len(strMH) > 6 Then
            sssq_1 = Asc(Mid(strMH, 7, 1)) - 48
            sssq_2 = Asc(Mid(strMH, 8, 1)) - 48
        End If

        Dim ssssq_1 As Integer 'Subsubsubsquare letter
        Dim ssssq_2 As Integer 'Subsubsubsquare letter

        If Len(strMH) > 8 Then
            ssssq_1 = Asc(Mid(strMH, 9, 1)) - 65
            ssssq_2 = Asc(Mid(strMH, 10, 1)) - 65
        End If

        Dim dblLatTmp As Double

    ' Example: "JO31WX75" gives a latitude of 140 + 1 + 23*2.5/60 + 5*0.25/60 - 90 = 51.979.
    dblLatTmp = (re_2 * Lat_Box_1) 'Get the 10 degrees
    dblLatTmp = dblLatTmp + (sq_2 * Lat_Box_2) '+ Get the 1 degree
    dblLatTmp = dblLatTmp + (ssq_2 * Lat_Box_3)  '+ Get the sub square of 2.5 minutes
        If Len(strMH) > 6 Then dblLatTmp = dblLatTmp + (sssq_2 * Lat_Box_4)
        If Len(strMH) > 8 Then dblLatTmp = dblLatTmp + (ssssq_2 * Lat_Box_5)

    dblLat = dblLatTmp - 90 'Adjust to equator being 0

        Dim dblongTmp As Double
    dblongTmp = (re_1 * Lon_Box_1) 'Get the 20 degrees
    dblongTmp = dblongTmp + (sq_1 * Lon_Box_2) '+ Get the 2 degrees
    dblongTmp = dblongTmp + (ssq_1 * Lon_Box_3) '+ Get the sub square of 5 minutes
        If Len(strMH) > 6 Then dblongTmp = dblongTmp + (sssq_1 * Lon_Box_4)
        If Len(strMH) > 8 Then dblongTmp = dblongTmp + (ssssq_1 * Lon_Box_5)

    ' The same locator gives a longitude of 180 + 6 + 22*5/60 + 7*0.5/60 - 180 = 7.892.
    dblLong = dblongTmp - 180 'Adjust to prime meridan being 0
    End Sub

    ''' <summary>
    ''' Expects a latitude from -90 to 90 and a longitude from -180 to 180. The result is always 10
    ''' characters.
    ''' </summary>
    Public Function LatLon2MH(ByVal breedte As Double, ByVal lengte As Double) As String

        'Westelijke lengtegraden volgen de conventie en worden negatief genomen.
        lengte = lengte + 180
        breedte = breedte + 90
        ' The east and north edges (180 and 90) fall in the last field, R.
        If lengte >= 360 Then lengte = 360 - Lon_Box_5 / 2
        If breedte >= 180 Then breedte = 180 - Lat_Box_5 / 2

        Dim re_1 As String
        Dim re_2 As String
        Dim sq_1 As String
        Dim sq_2 As String
        Dim ssq_1 As String
        Dim ssq_2 As String

        Dim sssq_1 As String
        Dim sssq_2 As String

        Dim ssssq_1 As String
        Dim ssssq_2 As String

        Dim re_1_nr As Long
        Dim re_2_nr As Long
        Dim sq_1_nr As Long
        Dim sq_2_nr As Long
        Dim ssq_1_nr As Long
        Dim ssq_2_nr As Long
        Dim sssq_1_nr As Long
        Dim sssq_2_nr As Long
        Dim ssssq_1_nr As Long
        Dim ssssq_2_nr As Long

    ' After the shift the value is never negative, so Fix acts as floor. Each step keeps only the
    ' remainder for the next, finer step.
    re_1_nr = CInt(Fix(lengte / Lon_Box_1)) 'Field of 20 degrees
    lengte = lengte - (re_1_nr * Lon_Box_1)
        ' Mid is 1-based, hence the +1. Field letters only use A to R, while the finer letter
        ' steps use A to X.
        re_1 = Mid("ABCDEFGHIJKLMNOPQRSTUVWX", re_1_nr + 1, 1)

    sq_1_nr = CInt(Fix(lengte / Lon_Box_2)) 'Square of 2 degrees
    lengte = lengte - (sq_1_nr * Lon_Box_2)
    sq_1 = CStr(sq_1_nr)

    ssq_1_nr = CInt(Fix(lengte / Lon_Box_3)) 'Subsquare of 5.0 minutes
    lengte = lengte - (ssq_1_nr * Lon_Box_3)
        ssq_1 = Mid("ABCDEFGHIJKLMNOPQRSTUVWX", ssq_1_nr + 1, 1)

    sssq_1_nr = CInt(Fix(lengte / Lon_Box_4)) 'Square of 30 seconds
    lengte = lengte - (sssq_1_nr * Lon_Box_4)
    sssq_1 = CStr(sssq_1_nr)

    ssssq_1_nr = CInt(Fix(lengte / Lon_Box_5)) 'Subsquare of 1.25 seconds
    lengte = lengte - (ssssq_1_nr * Lon_Box_5)
        ssssq_1 = Mid("ABCDEFGHIJKLMNOPQRSTUVWX", ssssq_1_nr + 1, 1)

    re_2_nr = CInt(Fix(breedte / Lat_Box_1)) 'Field of 10 degrees
        re_2 = Mid("ABCDEFGHIJKLMNOPQRSTUVWX", re_2_nr + 1, 1)
    breedte = breedte - (re_2_nr * Lat_Box_1)

    sq_2_nr = CInt(Fix(breedte / Lat_Box_2)) 'actually degrees
    breedte = breedte - (sq_2_nr * Lat_Box_2)
    sq_2 = CStr(sq_2_nr)

    ssq_2_nr = CInt(Fix(breedte / Lat_Box_3)) 'Subsquare of 2.5 minutes
    breedte = breedte - (ssq_2_nr * Lat_Box_3)
        ssq_2 = Mid("ABCDEFGHIJKLMNOPQRSTUVWX", ssq_2_nr + 1, 1)

    sssq_2_nr = CInt(Fix(breedte / Lat_Box_4)) 'Square of 15 seconds
    breedte = breedte - (sssq_2_nr * Lat_Box_4)
    sssq_2 = CStr(sssq_2_nr)

    ssssq_2_nr = CInt(Fix(breedte / Lat_Box_5)) 'Subsquare of 0.625 seconds
    breedte = breedte - (ssssq_2_nr * Lat_Box_5)
        ssssq_2 = Mid("ABCDEFGHIJKLMNOPQRSTUVWX", ssssq_2_nr + 1, 1)

        ' Longitude and latitude alternate at every level: field, square, subsquare, and so on.
        LatLon2MH = re_1 & re_2 & sq_1 & sq_2 & ssq_1 & ssq_2 & sssq_1 & sssq_2 & ssssq_1 & ssssq_2

    End Function

    ''' <summary>
    ''' Encodes each axis as four base-91 digits. Each digit becomes a character from "!" (33)
    ''' upwards.
    ''' </summary>
    Public Function LatLon2Compressed(Lat As Double, Lon As Double) As String
        Dim CompressedFour As Integer ' get 4 characters in compress form
        Dim CompressedOne As Integer ' get 1 characters in compress form
        Dim CompressedFR1 As Integer ' get 1 characters in compress form
        Dim CompressedFR2 As Integer ' get 1 characters in compress form


        ' 180 * 380926 = 68,566,680, which is just under 91^4 = 68,574,961, so latitudes from +90
        ' to -90 fit in four digits. Assigning the Double to an Integer rounds it, not truncates
        ' it.
        CompressedFour = (90 - Lat) * 380926
        CompressedOne = CompressedFour \ (91 * 91 * 91)
        ' 753571 = 91^3 and 8281 = 91^2. These literals must stay equal to the divisors above.
        CompressedFour = CompressedFour - 753571 * CompressedOne
        CompressedFR1 = CompressedFour \ (91 * 91)
        CompressedFour = CompressedFour - 8281 * CompressedFR1
        CompressedFR2 = CompressedFour \ 91
        CompressedFour = CompressedFour - 91 * CompressedFR2


        ' Example: a latitude of 0 gives 34,283,340 = 45*91^3 + 45*91^2, which encodes as "NN!!".
        LatLon2Compressed = Chr(CompressedOne + 33) & Chr(CompressedFR1 + 33) & Chr(CompressedFR2 + 33) & Chr(CompressedFour + 33)

        ' 360 * 190463 = 68,566,680, which puts the longitude on the same four-digit scale.
        CompressedFour = (180 + Lon) * 190463
        CompressedOne = CompressedFour \ (91 * 91 * 91)
        CompressedFour = CompressedFour - 753571 * CompressedOne
        CompressedFR1 = CompressedFour \ (91 * 91)
        CompressedFour = CompressedFour - 8281 * CompressedFR1
        CompressedFR2 = CompressedFour \ 91
        CompressedFour = CompressedFour - 91 * CompressedFR2
        LatLon2Compressed &= Chr(CompressedOne + 33) & Chr(CompressedFR1 + 33) & Chr(CompressedFR2 + 33) & Chr(CompressedFour + 33)
    End Function

End Module
