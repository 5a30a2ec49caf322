''' <summary>
''' Drives the main window as a user does: each test shows a new frmMain and works its boxes and
''' menu items. The tests share one class so that they run one at a time.
''' </summary>
Public Class FormTests
    Implements IDisposable

    Private ReadOnly form As frmMain

    Public Sub New()
        ' A new process starts with DoNothing True; the previous test's form left it False.
        MyVar.DoNothing = True
        form = New frmMain
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each about In Application.OpenForms.OfType(Of frmAbout)().ToList()
            about.Close()
        Next
        form.Dispose()
    End Sub

    Private Function GregBoxes() As String
        Return form.nudDG.Value & "/" & form.nudMG.Value & "/" & form.nudYG.Value
    End Function

    Private Function HijriBoxes() As String
        Return form.nudDH.Value & "/" & form.nudMH.Value & "/" & form.nudYH.Value
    End Function

    Private Sub SetGreg(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer)
        form.nudYG.Value = year
        form.nudMG.Value = month
        form.nudDG.Value = day
    End Sub

    Private Sub SetHijri(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer)
        form.nudYH.Value = year
        form.nudMH.Value = month
        form.nudDH.Value = day
    End Sub

    Private Shared Function Label(ByVal ParamArray lines() As String) As String
        Return String.Join(vbCrLf, lines)
    End Function

    ' Types into a box's edit field without committing it, as a user does before leaving the box.
    Private Shared Sub TypeWithoutCommit(ByVal box As NumericUpDown, ByVal text As String)
        box.Focus()
        box.Controls.OfType(Of TextBox)().Single().Text = text
    End Sub

    <Fact>
    Public Sub Start_ShowsTodayInBothCalendarsAndTheLabel()
        Assert.Equal(Today.Day & "/" & Today.Month & "/" & Today.Year, GregBoxes())
        ' The program reckons the Hijri month from the moon, so it may differ by a day or two
        ' from the Umm al-Qura calendar.
        Dim umAlQura As New UmAlQuraCalendar
        Dim hijriToday = umAlQura.ToDateTime(CInt(form.nudYH.Value), CInt(form.nudMH.Value), 1, 0, 0, 0, 0) _
            .AddDays(form.nudDH.Value - 1)
        Assert.InRange((hijriToday - Today).TotalDays, -2, 2)
        Dim lines = form.lblDate.Text.Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal(Today.DayOfWeek.ToString(), lines(0))
        Assert.Equal(Today.Day & " " & Today.ToString("MMMM", CultureInfo.InvariantCulture) & " " & Today.Year & " C.E.", lines(1))
        Assert.StartsWith(form.nudDH.Value & " ", lines(2))
        Assert.EndsWith(" " & form.nudYH.Value & " A.H.", lines(2))
    End Sub

    <Fact>
    Public Sub GregorianToHijri_RewritesHijriBoxesAndLabel()
        SetGreg(2000, 1, 1)
        Assert.Equal("24/9/1420", HijriBoxes())
        Assert.Equal(Label("Saturday", "1 January 2000 C.E.", "24 Ramadan 1420 A.H."), form.lblDate.Text)
        ' Before 15 October 1582 the Gregorian boxes are read in the Julian calendar.
        SetGreg(622, 7, 16)
        Assert.Equal("1/1/1", HijriBoxes())
        Assert.Equal(Label("Friday", "16 July 622 C.E.", "1 Muharram 1 A.H."), form.lblDate.Text)
    End Sub

    <Fact>
    Public Sub HijriToGregorian_RewritesGregorianBoxesAndLabel()
        SetHijri(1420, 9, 24)
        Assert.Equal("1/1/2000", GregBoxes())
        Assert.Equal(Label("Saturday", "1 January 2000 C.E.", "24 Ramadan 1420 A.H."), form.lblDate.Text)
        ' Far from 1900 the new moon's time rests on the century-squared term.
        SetHijri(40, 3, 1)
        Assert.Equal("15/7/660", GregBoxes())
    End Sub

    <Fact>
    Public Sub ContextMenuConvert_ConvertsFromTheBoxThatLastHadFocus()
        ' Reading a box's Value commits its typed text, so only the other calendar's boxes are
        ' read before Convert.
        TypeWithoutCommit(form.nudYH, "1400")
        Assert.Equal(Today.Day & "/" & Today.Month & "/" & Today.Year, GregBoxes())
        form.mnuConvert.PerformClick()
        Assert.Equal("22/5/1980", GregBoxes())
        Assert.Equal(Label("Thursday", "22 May 1980 C.E.", "7 Rajab 1400 A.H."), form.lblDate.Text)

        TypeWithoutCommit(form.nudYG, "2000")
        Assert.Equal("7/7/1400", HijriBoxes())
        form.mnuConvert.PerformClick()
        Assert.Equal("17/2/1421", HijriBoxes())
        Assert.Equal(Label("Monday", "22 May 2000 C.E.", "17 Safar 1421 A.H."), form.lblDate.Text)
    End Sub

    <Fact>
    Public Sub ContextMenuTodayDate_PutsTodayBackInAllBoxes()
        Dim atStart = GregBoxes() & " " & HijriBoxes() & " " & form.lblDate.Text
        SetGreg(2000, 1, 1)
        form.mnuToday.PerformClick()
        Assert.Equal(atStart, GregBoxes() & " " & HijriBoxes() & " " & form.lblDate.Text)
    End Sub

    <Fact>
    Public Sub FileAbout_OpensTheAboutWindowAndOkClosesIt()
        form.mnuFileAbout.PerformClick()
        Dim about = Application.OpenForms.OfType(Of frmAbout)().Single()
        Assert.True(about.Visible)
        about.btnOK.PerformClick()
        Assert.True(about.IsDisposed)
        Assert.False(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub FileExit_ClosesTheMainWindow()
        form.mnuFileExit.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheTenDaysDroppedIn1582_AreRefusedAndTheirNeighboursConvert()
        SetGreg(1582, 10, 20)
        form.nudDG.Value = 14
        Assert.Equal("The dates 5 to 14 October, 1582, do not exist in the Gregorian system!", form.lblDate.Text)
        Assert.Equal("14/10/1582 23/9/990", GregBoxes() & " " & HijriBoxes())
        form.nudDG.Value = 15
        Assert.Equal(Label("Friday", "15 October 1582 C.E.", "18 Ramadan 990 A.H."), form.lblDate.Text)
        form.nudDG.Value = 4
        Assert.Equal(Label("Thursday", "4 October 1582 C.E.", "17 Ramadan 990 A.H."), form.lblDate.Text)
    End Sub

    <Fact>
    Public Sub OverflowingInput_ComesBackAsTheDateTheCountLandsOn()
        SetGreg(2021, 4, 30)
        form.nudDG.Value = 31
        Assert.Equal("1/5/2021", GregBoxes())
        form.nudMG.Value = 13
        Assert.Equal("1/1/2022", GregBoxes())
    End Sub

    <Fact>
    Public Sub SteppingAYearUpFromMinusOne_SkipsYearZero()
        form.nudYG.Value = -1
        form.nudYG.UpButton()
        Assert.Equal(1D, form.nudYG.Value)
        Assert.Contains(" 1 C.E.", form.lblDate.Text)
        form.nudYH.Value = -1
        form.nudYH.UpButton()
        Assert.Equal(1D, form.nudYH.Value)
        Assert.EndsWith(" 1 A.H.", form.lblDate.Text)
    End Sub

    <Fact>
    Public Sub DatesOutsideTheRange_AreClampedToItsEnds()
        SetGreg(9999, 12, 31)
        form.nudDG.Value = 32
        Assert.Equal("31/12/9999 1/4/9666", GregBoxes() & " " & HijriBoxes())
        Assert.Equal(Label("Friday", "31 December 9999 C.E.", "1 Rabi' II 9666 A.H."), form.lblDate.Text)
        form.nudYH.Value = -9999
        Assert.Equal("1/1/-4713 20/8/-5499", GregBoxes() & " " & HijriBoxes())
        Assert.Equal(Label("Monday", "1 January 4713 B.C.E.", "20 Sha'ban 5499 B.H."), form.lblDate.Text)
    End Sub
End Class
