Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents nudMH As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDG As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMG As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDH As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudYG As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudYH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblGE As System.Windows.Forms.Label
    Friend WithEvents lblHE As System.Windows.Forms.Label
    Friend WithEvents lblGA As System.Windows.Forms.Label
    Friend WithEvents lblHA As System.Windows.Forms.Label
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileAbout As System.Windows.Forms.MenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents cntMain As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConvert As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToday As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cntMain = New System.Windows.Forms.ContextMenu
        Me.mnuConvert = New System.Windows.Forms.MenuItem
        Me.mnuToday = New System.Windows.Forms.MenuItem
        Me.nudMG = New System.Windows.Forms.NumericUpDown
        Me.nudMH = New System.Windows.Forms.NumericUpDown
        Me.nudDG = New System.Windows.Forms.NumericUpDown
        Me.nudDH = New System.Windows.Forms.NumericUpDown
        Me.nudYG = New System.Windows.Forms.NumericUpDown
        Me.nudYH = New System.Windows.Forms.NumericUpDown
        Me.lblGE = New System.Windows.Forms.Label
        Me.lblHE = New System.Windows.Forms.Label
        Me.lblGA = New System.Windows.Forms.Label
        Me.lblHA = New System.Windows.Forms.Label
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuFileExit = New System.Windows.Forms.MenuItem
        Me.mnuFileAbout = New System.Windows.Forms.MenuItem
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblDate = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(224, Byte), CType(192, Byte))
        Me.Panel1.ContextMenu = Me.cntMain
        Me.Panel1.Controls.Add(Me.nudMG)
        Me.Panel1.Controls.Add(Me.nudMH)
        Me.Panel1.Controls.Add(Me.nudDG)
        Me.Panel1.Controls.Add(Me.nudDH)
        Me.Panel1.Controls.Add(Me.nudYG)
        Me.Panel1.Controls.Add(Me.nudYH)
        Me.Panel1.Controls.Add(Me.lblGE)
        Me.Panel1.Controls.Add(Me.lblHE)
        Me.Panel1.Controls.Add(Me.lblGA)
        Me.Panel1.Controls.Add(Me.lblHA)
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Size = New System.Drawing.Size(200, 138)
        '
        'cntMain
        '
        Me.cntMain.MenuItems.Add(Me.mnuConvert)
        Me.cntMain.MenuItems.Add(Me.mnuToday)
        '
        'mnuConvert
        '
        Me.mnuConvert.Text = "Convert"
        '
        'mnuToday
        '
        Me.mnuToday.Text = "Today date"
        '
        'nudMG
        '
        Me.nudMG.Location = New System.Drawing.Point(66, 37)
        Me.nudMG.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudMG.Size = New System.Drawing.Size(48, 20)
        Me.nudMG.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudMH
        '
        Me.nudMH.Location = New System.Drawing.Point(66, 95)
        Me.nudMH.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudMH.Size = New System.Drawing.Size(48, 20)
        Me.nudMH.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudDG
        '
        Me.nudDG.Location = New System.Drawing.Point(14, 37)
        Me.nudDG.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.nudDG.Size = New System.Drawing.Size(48, 20)
        Me.nudDG.Value = New Decimal(New Integer() {32, 0, 0, 0})
        '
        'nudDH
        '
        Me.nudDH.Location = New System.Drawing.Point(14, 95)
        Me.nudDH.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.nudDH.Size = New System.Drawing.Size(48, 20)
        Me.nudDH.Value = New Decimal(New Integer() {32, 0, 0, 0})
        '
        'nudYG
        '
        Me.nudYG.Location = New System.Drawing.Point(118, 37)
        Me.nudYG.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudYG.Minimum = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        Me.nudYG.Size = New System.Drawing.Size(68, 20)
        Me.nudYG.Value = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        '
        'nudYH
        '
        Me.nudYH.Location = New System.Drawing.Point(118, 95)
        Me.nudYH.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudYH.Minimum = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        Me.nudYH.Size = New System.Drawing.Size(68, 20)
        Me.nudYH.Value = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        '
        'lblGE
        '
        Me.lblGE.Location = New System.Drawing.Point(14, 20)
        Me.lblGE.Size = New System.Drawing.Size(76, 20)
        Me.lblGE.Text = "Gregorian"
        '
        'lblHE
        '
        Me.lblHE.Location = New System.Drawing.Point(14, 78)
        Me.lblHE.Size = New System.Drawing.Size(76, 20)
        Me.lblHE.Text = "Hijri"
        '
        'lblGA
        '
        Me.lblGA.Location = New System.Drawing.Point(110, 20)
        Me.lblGA.Size = New System.Drawing.Size(76, 20)
        Me.lblGA.Text = "ميلادي"
        Me.lblGA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHA
        '
        Me.lblHA.Location = New System.Drawing.Point(110, 78)
        Me.lblHA.Size = New System.Drawing.Size(76, 20)
        Me.lblHA.Text = "هجري"
        Me.lblHA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.Add(Me.mnuFile)
        '
        'mnuFile
        '
        Me.mnuFile.MenuItems.Add(Me.mnuFileExit)
        Me.mnuFile.MenuItems.Add(Me.mnuFileAbout)
        Me.mnuFile.Text = "File"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Text = "Exit"
        '
        'mnuFileAbout
        '
        Me.mnuFileAbout.Text = "About"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.ContextMenu = Me.cntMain
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Location = New System.Drawing.Point(18, 12)
        Me.Panel2.Size = New System.Drawing.Size(204, 142)
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(224, Byte), CType(192, Byte))
        Me.Panel3.ContextMenu = Me.cntMain
        Me.Panel3.Controls.Add(Me.lblDate)
        Me.Panel3.Location = New System.Drawing.Point(2, 2)
        Me.Panel3.Size = New System.Drawing.Size(200, 88)
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(8, 22)
        Me.lblDate.Size = New System.Drawing.Size(184, 44)
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Black
        Me.Panel4.ContextMenu = Me.cntMain
        Me.Panel4.Controls.Add(Me.Panel3)
        Me.Panel4.Location = New System.Drawing.Point(18, 164)
        Me.Panel4.Size = New System.Drawing.Size(204, 92)
        '
        'frmMain
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(240, 264)
        Me.ContextMenu = Me.cntMain
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.Text = "Greg<>Hijri"

    End Sub

#End Region

End Class
