' Converts dates between the Gregorian and Hijri calendars on a form of six numeric spinners and a
' label, passing every conversion through a Julian day number. Shared fields carry the state:
' greg_julian and hijri_julian write JulianDay, julian_greg and julian_Hijri read it and write
' GregYear/GregMonth/GregDay and HijriYear/HijriMonth/HijriDay, and UpdateLabel reads JulianDay
' for the weekday. So one of the *_julian routines must run before the two decoders and before
' UpdateLabel. Hijri months are found by locating moon phases (MoonPhase, chkVisible), not by
' fixed month lengths. DoNothing stops a spinner write made during a conversion from starting
' another conversion.
Option Strict Off
Option Explicit On 
Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Shared Sub Main()
        ' Application entry point; runs the message loop on a new main form until it closes.
        System.Windows.Forms.Application.Run(New frmMain)
    End Sub

    ''' <summary>
    ''' Reads the Gregorian spinners, encodes them to JulianDay, then decodes that day into both
    ''' calendars and writes all six spinners and the label.
    ''' </summary>
    Public Function ConvertToHijri() ' Converts current Gregorian Date to Hijri
        ' These ten days fall between the last Julian-calendar day and the first Gregorian day, so
        ' greg_julian would give them Julian days that collide with other dates; they are rejected
        ' before any shared field changes.
        If nudYG.Value = 1582 _
            And nudMG.Value = 10 _
            And nudDG.Value >= 5 _
            And nudDG.Value <= 14 Then
            lblDate.Text = "The dates 5 to 14 October, 1582, do not exist in the Gregorian system!"
            Exit Function
        End If
        ' Decoding the Julian day back to Gregorian normalises impossible input: 31 February 2001
        ' gives JulianDay 2451972, which julian_greg turns into 3 March 2001, and the spinners are
        ' then rewritten with that date.
        greg_julian(nudYG.Value, nudMG.Value, nudDG.Value)
        julian_greg(JulianDay)
        julian_Hijri(JulianDay)

        ' Keep the Julian day within range
        Select Case JulianDay
            ' Out-of-range days are replaced by the bound and both calendars are decoded again, so
            ' the fields written just above are overwritten.
            Case Is < 0
                julian_greg(0)
                julian_Hijri(0)
                JulianDay = 0
            Case Is > 5373484 ' 31 Dec 9999
                julian_greg(5373484)
                julian_Hijri(5373484)
                JulianDay = 5373484
        End Select

        ' Each assignment raises a ValueChanged event; the handlers return early only because
        ' every caller sets DoNothing first.
        nudYG.Value = GregYear
        nudMG.Value = GregMonth
        nudDG.Value = GregDay

        nudYH.Value = HijriYear
        nudMH.Value = HijriMonth
        nudDH.Value = HijriDay

        lblDate.Text = UpdateLabel(GregDay, GregMonth, GregYear, HijriDay, HijriMonth, HijriYear)
    End Function
    ''' <summary>
    ''' Same flow as ConvertToHijri, starting from the Hijri spinners; a day past the end of a Hijri
    ''' month rolls into the next month when julian_Hijri decodes it back.
    ''' </summary>
    Public Function ConvertToGreg() ' Converts current Hijri Date to Gregorian
        hijri_julian(nudYH.Value, nudMH.Value, nudDH.Value)
        julian_greg(JulianDay)
        julian_Hijri(JulianDay)

        ' Keep the Julian day within range
        Select Case JulianDay
            Case Is < 0
                julian_greg(0)
                julian_Hijri(0)
                JulianDay = 0
            Case Is > 5373484 ' 31 Dec 9999
                julian_greg(5373484)
                julian_Hijri(5373484)
                JulianDay = 5373484
        End Select

        nudYG.Value = GregYear
        nudMG.Value = GregMonth
        nudDG.Value = GregDay

        nudYH.Value = HijriYear
        nudMH.Value = HijriMonth
        nudDH.Value = HijriDay

        lblDate.Text = UpdateLabel(GregDay, GregMonth, GregYear _
                                    , HijriDay, HijriMonth, HijriYear)
    End Function

    ''' <summary>
    ''' Builds the three-line label text: weekday, Gregorian date and Hijri date. The weekday comes
    ''' from the shared JulianDay rather than from the parameters, so JulianDay must already hold
    ''' the same date.
    ''' </summary>
    Public Function UpdateLabel(ByVal gDay, ByVal gMonth, ByVal gYear, ByVal hDay, ByVal hMonth, ByVal hYear) As String
        Dim sGYear, sHYear, sDay 'Store string for years and day

        ' Get the day of the week
        Select Case JulianDay Mod 7 ' Get remainder of the current Julian day divided by 7: monday to sunday = 0 to 6
            ' Example: 1 January 2000 gives JulianDay 2451545, and 2451545 Mod 7 = 5, which is
            ' Saturday.
            Case 0
                sDay = "Monday"
            Case 1
                sDay = "Tuesday"
            Case 2
                sDay = "Wednesday"
            Case 3
                sDay = "Thursday"
            Case 4
                sDay = "Friday"
            Case 5
                sDay = "Saturday"
            Case 6
                sDay = "Sunday"
        End Select

        ' Add extra text for different calendar epochs
        Select Case gYear ' Get the number of the year
            ' Year 0 matches neither case; julian_greg and julian_Hijri never produce 0, because
            ' they move non-positive years down by one.
            Case Is > 0 ' Positive
                sGYear = gYear & " C.E."
            Case Is < 0 ' Negative number means Before the Zero
                sGYear = -(gYear) & " B.C.E." ' Make year positive then add extra text
        End Select

        Select Case hYear ' Get the number of the year
            Case Is > 0 ' Positive
                sHYear = hYear & " A.H."
            Case Is < 0 ' Negative number means Before the Zero
                sHYear = -(hYear) & " B.H." ' Make year positive then add extra text
        End Select
        Return sDay & vbCrLf & gDay & " " & Greg_MonthName(gMonth) & " " & sGYear & vbCrLf & hDay & " " & Hijri_MonthName(hMonth) & " " & sHYear
    End Function

    ''' <summary>
    ''' Any month outside 1 to 12 gives the text "Error" instead of raising an exception.
    ''' </summary>
    Public Function Hijri_MonthName(ByVal iMonth As Integer) As String
        Select Case iMonth
            Case 1
                Hijri_MonthName = "Muharram"
            Case 2
                Hijri_MonthName = "Safar"
            Case 3
                Hijri_MonthName = "Rabi' I"
            Case 4
                Hijri_MonthName = "Rabi' II"
            Case 5
                Hijri_MonthName = "Jumada I"
            Case 6
                Hijri_MonthName = "Jumada II"
            Case 7
                Hijri_MonthName = "Rajab"
            Case 8
                Hijri_MonthName = "Sha'ban"
            Case 9
                Hijri_MonthName = "Ramadan"
            Case 10
                Hijri_MonthName = "Shawwal"
            Case 11
                Hijri_MonthName = "Dhu al-Qi'dah"
            Case 12
                Hijri_MonthName = "Dhu al-Hijjah"
            Case Else
                Hijri_MonthName = "Error"
        End Select
    End Function

    Public Function Greg_MonthName(ByVal iMonth As Integer) As String
        Select Case iMonth
            Case 1
                Greg_MonthName = "January"
            Case 2
                Greg_MonthName = "February"
            Case 3
                Greg_MonthName = "March"
            Case 4
                Greg_MonthName = "April"
            Case 5
                Greg_MonthName = "May"
            Case 6
                Greg_MonthName = "June"
            Case 7
                Greg_MonthName = "July"
            Case 8
                Greg_MonthName = "August"
            Case 9
                Greg_MonthName = "September"
            Case 10
                Greg_MonthName = "October"
            Case 11
                Greg_MonthName = "November"
            Case 12
                Greg_MonthName = "December"
            Case Else
                Greg_MonthName = "Error"
        End Select
    End Function

    ' -----------------------------------------------------------------------
    ' * GETS MOON PHASE 
    ' Assumes values for n:
    '				+.00 NM (NEW MOON)
    '				+.25 FQ (FIRST QUARTER)
    '				+.50 FM (FULL MOON)
    '				+.75 LQ (LAST QUARTER)
    ' -----------------------------------------------------------------------
    Public Function MoonPhase(ByVal n As Long, ByVal nph As Integer) As Double
        ' n = lunation index since January 1900
        ' nph, int number usually between 0 and 3 to select which phase
        Dim jdn, m, m1, f, sn, sm, sf, tt, xtra As Double
        ' tt counts quarter-lunations, so n = 1240 with nph = 2 gives 1240.5. The result is jdn
        ' plus the periodic correction xtra, minus a term in minutes that is divided by 1440 to
        ' turn it into days.
        tt = n + (nph / 4)
        m = tt / 1236.85 ' Time in Julian centuries from 1900.
        f = m * m ' Square time
        sf = f * m ' Cube time
        ' Mean Julian date of the phase; the correction terms below are added to it.
        jdn = 2415020.75933 + 29.53058868 * tt + 0.0001178 * f - 0.000000155 * sf + 0.00033 * System.Math.Sin(System.Math.PI / 180 * (166.56 + 132.87 * m - 0.009173 * f))
        sm = System.Math.PI / 180 * (359.2242 + 29.10535608 * tt - 0.0000333 * f - 0.00000347 * sf) ' Sun's mean anomaly converted to radians
        sn = System.Math.PI / 180 * (306.0253 + 385.81691806 * tt + 0.0107306 * f + 0.00001236 * sf) ' Moon's mean anomaly converted to radians        
        m1 = System.Math.PI / 90 * (21.2964 + 390.67050646 * tt - 0.0016528 * f - 0.00000239 * sf) ' Twice the moon's argument of latitude in radians

        ' Correct for the FQ and LQ's different relation between M and S
        Select Case nph
            ' New and full moon share one correction series.
            Case 0, 2 ' FullMoon/NewMoon
                xtra = (0.1734 - 0.000393 * m) * System.Math.Sin(sm) + 0.0021 * System.Math.Sin(sm * 2) - 0.4068 * System.Math.Sin(sn) + 0.0161 * _
                        System.Math.Sin(2 * sn) - 0.0004 * System.Math.Sin(3 * sn) + 0.0104 * System.Math.Sin(m1) - 0.0051 * _
                        System.Math.Sin(sm + sn) - 0.0074 * System.Math.Sin(sm - sn) + 0.0004 * _
                        System.Math.Sin(m1 + sm) - 0.0004 * System.Math.Sin(m1 - sm) - 0.0006 * _
                        System.Math.Sin(m1 + sn) + 0.001 * System.Math.Sin(m1 - sn) + 0.0005 * _
                        System.Math.Sin(sm + 2 * sn)
            ' The two quarters share a longer series and then differ only in the sign of the small
            ' offset added below.
            Case 1, 3 ' Quarters
                xtra = (0.1721 - 0.0004 * m) * System.Math.Sin(sm) + 0.0021 * System.Math.Sin(sm * 2) - 0.628 * System.Math.Sin(sn) + 0.0089 * _
                        System.Math.Sin(2 * sn) - 0.0004 * System.Math.Sin(3 * sn) + 0.0079 * System.Math.Sin(m1) - 0.0119 * _
                        System.Math.Sin(sm + sn) - 0.0047 * System.Math.Sin(sm - sn) + 0.0003 * _
                        System.Math.Sin(m1 + sm) - 0.0004 * System.Math.Sin(m1 - sm) - 0.0006 * _
                        System.Math.Sin(m1 + sn) + 0.0021 * System.Math.Sin(m1 - sn) + 0.0003 * _
                        System.Math.Sin(sm + 2 * sn) + 0.0004 * System.Math.Sin(sm - 2 * sn) - 0.0003 * _
                        System.Math.Sin(2 * sm + sn)
                If nph = 1 Then
                    xtra = xtra + 0.0028 - 0.0004 * System.Math.Cos(sm) + 0.0003 * System.Math.Cos(sn)
                Else
                    xtra = xtra - 0.0028 + 0.0004 * System.Math.Cos(sm) - 0.0003 * System.Math.Cos(sn)
                End If
            ' An nph outside 0 to 3 returns 0, which callers would read as a Julian date.
            Case Else
                MoonPhase = 0
                Exit Function
        End Select
        ' Cut out the extra info in the decimal to get the wanted phase with time.
        MoonPhase = jdn + xtra - ((0.41 + 1.2053 * m + 0.4992 * f) / 1440)

    End Function
    ' -----------------------------------------------------------------------
    '   * ADJUSTS DATE TILL VISIBLE PHASE
    ' -----------------------------------------------------------------------
    Function chkVisible(ByVal n As Long) As Double

        ' Turns lunation n into the Julian date that hijri_julian and julian_Hijri treat as the
        ' start of a Hijri month: one day after the new moon, or the new-moon date itself when the
        ' fractional part falls in a narrow window.
        Dim newMoon As Double ' Hold new moon phase data
        Dim WholeDays As Long ' Store whole days of MoonPhase result
        Dim SubVisible As Single ' Used to store the decimals of the new moon phase Julian day

        newMoon = MoonPhase(n, 0) ' Time of the new moon
        WholeDays = Int(newMoon)
        SubVisible = newMoon - WholeDays
        ' A fraction of .5 or less always moves the month start to the next day.
        If SubVisible <= .5 Then
            chkVisible = newMoon + 1
        Else
            ' Example: a fraction of 0.6 gives 0.1 * 24 + 3 = 5.4, which is not over 6, so the
            ' new-moon date is kept. A fraction of 0.7 gives 7.8, which moves it one day on. The
            ' cut-off is a fraction of 0.625.
            SubVisible = (SubVisible - 0.5) * 24 + 3
            If SubVisible > 6 Then
                chkVisible = newMoon + 1
            Else
                chkVisible = newMoon
            End If
        End If
    End Function


    ' -----------------------------------------------------------------------
    ' * GET JULIAN DAY for Gregorian Date
    ' -----------------------------------------------------------------------
    Public Function greg_julian(ByVal iYear As Integer, ByVal iMonth As Integer, ByVal iDay As Integer) As Long

        ' Computes the Julian day of a Gregorian date into the shared JulianDay; the declared Long
        ' return value is never set.
        Dim d As Object = CLng(iDay)
        Dim m As Object = CLng(iMonth)
        Dim y As Object = CLng(iYear)
        Dim gy As Object
        Dim gm As Object
        Dim gy2 As Object
        Dim gm2 As Object
        Dim jd As Object

        ' Negative years are BCE with no year 0, so -1 becomes 0; year 0 and year -1 therefore
        ' give the same Julian day.
        If y < 0 Then
            y = y + 1 ' adjust for no year 0.
        End If
        ' January and February are counted as months 13 and 14 of the previous year, so the leap
        ' day falls at the end of the counted year.
        If m > 2 Then
            gy2 = y
            gm2 = m + 1
        Else
            gy2 = y - 1
            gm2 = m + 13
        End If
        ' 15 + 31 * (10 + 12 * 1582) = 588829; any date that encodes to this value or more gets
        ' the Gregorian century correction.
        jd = 588829 ' 15 Oct 1582 encoded as d + 31 * (m + 12 * y), start of the Gregorian calendar
        ' Example, 1 January 2000: gy2 = 1999 and gm2 = 14, so 730134 + 428 + 1 + 1720995 =
        ' 2451558.
        JulianDay = Int(Int(365.25 * gy2) + Int(30.6001 * gm2) + d + 1720995)
        ' Continuing the example: gy = 19, so 2451558 + 2 - 19 + 4 = 2451545.
        If d + 31 * (m + 12 * y) >= jd Then
            gy = Int(0.01 * gy2)
            JulianDay = JulianDay + 2 - gy + Int(0.25 * gy)
        End If

    End Function

    ' -----------------------------------------------------------------------
    ' * GET JULIAN DAY for Hijri Date
    ' -----------------------------------------------------------------------
    Public Function hijri_julian(ByVal iYear As Integer, ByVal iMonth As Integer, ByVal iDay As Integer) As Long
        ' Get Julian day of any Hijri date.

        If iYear < 0 Then
            ' Mirrors julian_Hijri, which turns a year of 0 or less into one less, so that 1 B.H.
            ' is -1.
            iYear = iYear + 1               ' If BH adjust for no zero
        End If
        Dim n As Long            ' Lunation count of the month
        ' 16861 = 1405 * 12 + 1, so n is the month count from month 1 of 1405. Example: 1 Muharram
        ' 1421 gives 1 + 17052 - 16861 = 192, and lunation 1240 is used. julian_Hijri reverses
        ' this with k - 1048 and 1405.
        n = iMonth + iYear * 12 - 16861   ' Get no. of whole months
        ' Calculate Julian day number from the first of the month.
        JulianDay = Int(chkVisible(n + 1048) + iDay + 0.5)
    End Function
    ' -----------------------------------------------------------------------
    ' * GET GREGORIAN DATE FROM JULIAN DAY
    ' -----------------------------------------------------------------------
    Public Function julian_greg(ByVal JD As Long)
        ' Decodes a Julian day into GregYear, GregMonth and GregDay. Days on or after the reform
        ' use the Gregorian calendar; earlier days use the Julian calendar.
        Dim Th, gz, t1, i, gx, cn, gm As Object
        Dim gy, gd As Object
        Dim dayFrac As Object

        Th = Int(JD)
        t1 = JD - Th
        Dim GregReform As Object = 2299160.5 ' Julian day of the Gregorian calendar reform
        ' The century correction gz removes the leap days that the Gregorian calendar drops; for
        ' 2451545, gz = 15 and i = 2451545 + 1 + 15 - 3 = 2451558.
        If JD >= GregReform Then
            gz = Int((Th - 1867216 - 0.25) / 36524.25)
            i = Th + 1 + gz - Int(0.25 * gz)
        Else
            i = Th
        End If
        ' With a whole-number JD, t1 is 0, so dayFrac is 0.5 and this branch does not change i.
        dayFrac = t1 + 0.5
        If (dayFrac >= 1) Then
            dayFrac = dayFrac - 1
            i = i + 1
        End If
        ' Continuing 2451545: gx = 2453082, cn = 6715, gm = 2452653, gy = 14 and gd = 1, then
        ' month 13 becomes 1.
        gx = i + 1524
        cn = Int(6680 + (gx - 2439870 - 122.1) / 365.25)
        gm = Int(cn * 365.25)
        gy = Int((gx - gm) / 30.6001)
        gd = Int(gx - gm - Int(gy * 30.6001))
        gm = Int(gy - 1)
        If gm > 12 Then
            gm = gm - 12
        End If
        ' Years are counted from March, so for January and February cn - 4715 is already the
        ' calendar year, and for later months one is taken off; the example gives 2000.
        gy = Int(cn - 4715)
        If gm > 2 Then
            gy = gy - 1
        End If
        ' There is no year 0: astronomical year 0 becomes -1 and every earlier year moves down
        ' one, matching the +1 in greg_julian.
        If gy <= 0 Then
            gy = gy - 1
        End If
        GregYear = gy
        GregMonth = gm
        GregDay = gd

    End Function

    ' -----------------------------------------------------------------------
    ' * CONVERTS FROM JULIAN DAY TO HIJRI DATE
    ' -----------------------------------------------------------------------
    Public Function julian_Hijri(ByVal JD As Long)

        ' Decodes a Julian day into HijriYear, HijriMonth and HijriDay. It finds an approximate
        ' Gregorian date, estimates the lunation number from it, searches back to the month start
        ' that chkVisible gives, and counts days from there.
        Dim i, j, k, l, n As Long
        Dim y, m, d As Integer
        Dim phaseNum As Double ' Current phase day number

        ' Integer-only Gregorian decode; for 2451545 the steps give y = 2000, m = 1, d = 1.
        If JD > JulianGregCorrectedReformation Then
            l = JD + 68569
            n = 4 * l \ 146097
            l = l - ((146097 * n + 3) \ 4)
            i = (4000 * (l + 1)) \ 1461001
            l = l - (1461 * i \ 4) + 31
            j = (80 * l) \ 2447
            d = l - (2447 * j \ 80)
            l = j \ 11
            m = j + 2 - 12 * l
            y = 100 * (n - 49) + i + l
        Else
            ' Integer-only decode in the Julian calendar for days on the other side of
            ' JulianGregCorrectedReformation.
            j = JD + 1402
            k = (j - 1) \ 1461
            l = j - 1461 * k
            n = (l - 1) \ 365 - l \ 1461
            i = l - 365 * n + 30
            j = (80 * i) \ 2447
            d = i - (2447 * j \ 80)
            i = j \ 11
            m = j + 2 - 12 * i
            y = 4 * k + n + i - 4716
        End If

        ' Estimates the lunation index from the year fraction. For 1 January 2000, CInt(0.5)
        ' rounds to 0 and (100 + 1/365) * 12.3685 + 0.6 gives k = 1237.
        k = Int(0.6 + (y + CInt(m - 0.5) / 12 + d / 365 - 1900) * 12.3685)
        ' Steps back only, one lunation at a time, until a month start is at or before JD - 0.5;
        ' each pass also decrements k.
        Do
            phaseNum = chkVisible(k)
            k = k - 1
        Loop While phaseNum > JD - 0.5
        ' Undoes the last decrement, so k matches phaseNum, the month start that ended the loop.
        k = k + 1

        ' Reverses hijri_julian's offsets, so lunation 1240 gives n = 192, year 1405 + 16 = 1421
        ' and month 1.
        n = k - 1048
        y = 1405 + Fix(n / 12)
        ' VB's Mod keeps the dividend's sign, so n = -1 gives m = 0; the block below turns that
        ' into month 12 of year 1404.
        m = n Mod 12 + 1
        If n <> 0 And m <= 0 Then
            m = m + 12
            y = y - 1
        End If
        ' No year 0: 0 becomes -1 (shown as 1 B.H.), matching the +1 in hijri_julian.
        If y <= 0 Then
            y = y - 1
        End If
        ' phaseNum is at most JD - 0.5, so d is at least 1.
        d = Int(JD - phaseNum + 0.5)
        ' Return values set
        HijriYear = y
        HijriMonth = m
        HijriDay = d

    End Function
    ''' <summary>
    ''' Asks the application to close and then disposes this form.
    ''' </summary>
    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Application.Exit()
        Me.Dispose()
    End Sub

    Private Sub mnuFileAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileAbout.Click
        ' Opens a modeless About window; each click creates a new one.
        Dim about As New frmAbout
        about.Show()
    End Sub

    ''' <summary>
    ''' Fills both spinner groups from today's date without going through julian_greg, so the
    ''' Gregorian spinners show the system date unchanged.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        greg_julian(Today.Year, Today.Month, Today.Day)
        julian_Hijri(JulianDay)
        nudYG.Value = Today.Year
        nudMG.Value = Today.Month
        nudDG.Value = Today.Day
        nudYH.Value = HijriYear
        nudMH.Value = HijriMonth
        nudDH.Value = HijriDay
        lblDate.Text = Me.UpdateLabel(Today.Day, Today.Month, Today.Year, HijriDay, HijriMonth, HijriYear)
        ' Cleared here so that the ValueChanged handlers convert on later user edits.
        DoNothing = False
    End Sub

    Private Sub nudDG_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDG.ValueChanged
        ' Re-entrancy guard: the conversion writes every spinner, and without this each write
        ' would start another conversion.
        If DoNothing Then Exit Sub
        DoNothing = True

        ConvertToHijri()
        DoNothing = False
    End Sub

    Private Sub nudMG_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMG.ValueChanged
        If DoNothing Then Exit Sub
        DoNothing = True

        ConvertToHijri()
        DoNothing = False
    End Sub

    Private Sub nudYG_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudYG.ValueChanged
        ' Runs before the guard so that the sign is recorded even during programmatic writes.
        If nudYG.Value < 0 Then
            GrVal = "N"
        End If
        If DoNothing Then Exit Sub
        DoNothing = True
        ' Stepping up from -1 reaches 0, which is jumped to 1. Coming down from 1, the value 0 is
        ' converted, and greg_julian treats it like -1.
        If nudYG.Value = 0 And GrVal = "N" Then
            nudYG.Value = 1
            GrVal = "P"
        End If
        ConvertToHijri()
        DoNothing = False
    End Sub

    Private Sub nudDH_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDH.ValueChanged
        If DoNothing Then Exit Sub
        DoNothing = True

        ConvertToGreg()
        DoNothing = False
    End Sub

    Private Sub nudMH_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMH.ValueChanged
        If DoNothing Then Exit Sub
        DoNothing = True

        ConvertToGreg()
        DoNothing = False
    End Sub

    Private Sub nudYH_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudYH.ValueChanged
        ' Same sign tracking and zero skip as the Gregorian year, using HiVal.
        If nudYH.Value < 0 Then
            HiVal = "N"
        End If
        If DoNothing Then Exit Sub
        DoNothing = True
        If nudYH.Value = 0 And HiVal = "N" Then
            nudYH.Value = 1
            HiVal = "P"
        End If
        ConvertToGreg()
        DoNothing = False
    End Sub

    Private Sub mnuToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToday.Click
        ' Set first so that the spinner writes below do not trigger conversions.
        DoNothing = True
        greg_julian(Today.Year, Today.Month, Today.Day)
        julian_Hijri(JulianDay)
        nudYG.Value = Today.Year
        nudMG.Value = Today.Month
        nudDG.Value = Today.Day
        nudYH.Value = HijriYear
        nudMH.Value = HijriMonth
        nudDH.Value = HijriDay
        lblDate.Text = UpdateLabel(Today.Day, Today.Month, Today.Year, HijriDay, HijriMonth, HijriYear)
        DoNothing = False
    End Sub

    Private Sub mnuConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConvert.Click
        DoNothing = True
        ' ConWtoW holds the group that last had focus: "toH" converts from the Gregorian spinners
        ' and "toG" from the Hijri ones.
        Select Case ConWtoW
            Case "toH"
                ConvertToHijri()
            Case "toG"
                ConvertToGreg()
        End Select
        DoNothing = False
    End Sub
    Private Sub nudYG_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudYG.GotFocus
        ' The GotFocus handlers pick the direction used by the Convert menu: the Gregorian
        ' spinners select toH and the Hijri spinners select toG.
        ConWtoW = "toH"
    End Sub
    Private Sub nudMG_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudMG.GotFocus
        ConWtoW = "toH"
    End Sub
    Private Sub nudDG_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDG.GotFocus
        ConWtoW = "toH"
    End Sub
    Private Sub nudYH_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudYH.GotFocus
        ConWtoW = "toG"
    End Sub
    Private Sub nudMH_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudMH.GotFocus
        ConWtoW = "toG"
    End Sub
    Private Sub nudDH_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDH.GotFocus
        ConWtoW = "toG"
    End Sub

End Class
