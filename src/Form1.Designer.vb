Partial Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem34 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem35 = New System.Windows.Forms.MenuItem
        Me.MenuItem36 = New System.Windows.Forms.MenuItem
        Me.MenuItem37 = New System.Windows.Forms.MenuItem
        Me.MenuItem38 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem39 = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.MenuItem33 = New System.Windows.Forms.MenuItem
        Me.MenuItem41 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem45 = New System.Windows.Forms.MenuItem
        Me.MenuItem42 = New System.Windows.Forms.MenuItem
        Me.MenuItem44 = New System.Windows.Forms.MenuItem
        Me.MenuItem43 = New System.Windows.Forms.MenuItem
        Me.MenuItem46 = New System.Windows.Forms.MenuItem
        Me.MenuItem47 = New System.Windows.Forms.MenuItem
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.MenuItem48 = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.MenuItem52 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem40 = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem49 = New System.Windows.Forms.MenuItem
        Me.MenuItem50 = New System.Windows.Forms.MenuItem
        Me.MenuItem51 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.Timer2 = New System.Windows.Forms.Timer
        Me.Timer3 = New System.Windows.Forms.Timer
        Me.Timer4 = New System.Windows.Forms.Timer
        Me.Timer5 = New System.Windows.Forms.Timer
        Me.Timer6 = New System.Windows.Forms.Timer
        Me.Timer7 = New System.Windows.Forms.Timer
        Me.Timer8 = New System.Windows.Forms.Timer
        Me.Timer9 = New System.Windows.Forms.Timer
        Me.Timer10 = New System.Windows.Forms.Timer
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem2)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "Refresh"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.Add(Me.MenuItem3)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem34)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem13)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem12)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem39)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem19)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem16)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem14)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem11)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem18)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem4)
        Me.MenuItem2.Text = "Options"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "Get Location"
        '
        'MenuItem34
        '
        Me.MenuItem34.MenuItems.Add(Me.MenuItem9)
        Me.MenuItem34.MenuItems.Add(Me.MenuItem35)
        Me.MenuItem34.MenuItems.Add(Me.MenuItem36)
        Me.MenuItem34.MenuItems.Add(Me.MenuItem37)
        Me.MenuItem34.MenuItems.Add(Me.MenuItem38)
        Me.MenuItem34.MenuItems.Add(Me.MenuItem10)
        Me.MenuItem34.MenuItems.Add(Me.MenuItem8)
        Me.MenuItem34.Text = "Info Location"
        '
        'MenuItem9
        '
        Me.MenuItem9.Text = "Edit"
        '
        'MenuItem35
        '
        Me.MenuItem35.Text = "History"
        '
        'MenuItem36
        '
        Me.MenuItem36.Text = "Traffic"
        '
        'MenuItem37
        '
        Me.MenuItem37.Text = "Sign Posts"
        '
        'MenuItem38
        '
        Me.MenuItem38.Text = "Public Transport"
        '
        'MenuItem10
        '
        Me.MenuItem10.Text = "View Picture"
        Me.MenuItem10.Enabled = False
        '
        'MenuItem8
        '
        Me.MenuItem8.Text = "Take Picture"
        '
        'MenuItem13
        '
        Me.MenuItem13.Text = "Write Message"
        '
        'MenuItem12
        '
        Me.MenuItem12.Text = "Read Messages"
        '
        'MenuItem39
        '
        Me.MenuItem39.MenuItems.Add(Me.MenuItem27)
        Me.MenuItem39.MenuItems.Add(Me.MenuItem29)
        Me.MenuItem39.MenuItems.Add(Me.MenuItem33)
        Me.MenuItem39.MenuItems.Add(Me.MenuItem41)
        Me.MenuItem39.Text = "Features"
        '
        'MenuItem27
        '
        Me.MenuItem27.Text = "Find User"
        '
        'MenuItem29
        '
        Me.MenuItem29.Text = "Set Status"
        '
        'MenuItem33
        '
        Me.MenuItem33.Text = "Set Reminder"
        '
        'MenuItem41
        '
        Me.MenuItem41.Text = "Your Points"
        '
        'MenuItem19
        '
        Me.MenuItem19.MenuItems.Add(Me.MenuItem24)
        Me.MenuItem19.MenuItems.Add(Me.MenuItem25)
        Me.MenuItem19.MenuItems.Add(Me.MenuItem20)
        Me.MenuItem19.MenuItems.Add(Me.MenuItem21)
        Me.MenuItem19.MenuItems.Add(Me.MenuItem22)
        Me.MenuItem19.MenuItems.Add(Me.MenuItem28)
        Me.MenuItem19.Text = "GPS Functions"
        '
        'MenuItem24
        '
        Me.MenuItem24.Text = "Details"
        '
        'MenuItem25
        '
        Me.MenuItem25.Text = "Bluetooth Restart"
        '
        'MenuItem20
        '
        Me.MenuItem20.Text = "GPS Cold Restart"
        '
        'MenuItem21
        '
        Me.MenuItem21.Text = "GPS Warm Restart"
        '
        'MenuItem22
        '
        Me.MenuItem22.Text = "GPS Hot Restart"
        '
        'MenuItem28
        '
        Me.MenuItem28.Text = "GPS Speed Sound"
        '
        'MenuItem16
        '
        Me.MenuItem16.MenuItems.Add(Me.MenuItem45)
        Me.MenuItem16.MenuItems.Add(Me.MenuItem46)
        Me.MenuItem16.MenuItems.Add(Me.MenuItem48)
        Me.MenuItem16.MenuItems.Add(Me.MenuItem30)
        Me.MenuItem16.MenuItems.Add(Me.MenuItem52)
        Me.MenuItem16.MenuItems.Add(Me.MenuItem7)
        Me.MenuItem16.Text = "Tools"
        '
        'MenuItem45
        '
        Me.MenuItem45.MenuItems.Add(Me.MenuItem42)
        Me.MenuItem45.MenuItems.Add(Me.MenuItem44)
        Me.MenuItem45.MenuItems.Add(Me.MenuItem43)
        Me.MenuItem45.Text = "Private Data"
        '
        'MenuItem42
        '
        Me.MenuItem42.Text = "View Messages Archive"
        '
        'MenuItem44
        '
        Me.MenuItem44.Text = "Clear Messages Archive"
        '
        'MenuItem43
        '
        Me.MenuItem43.Text = "Clear All Private Data"
        '
        'MenuItem46
        '
        Me.MenuItem46.MenuItems.Add(Me.MenuItem47)
        Me.MenuItem46.MenuItems.Add(Me.MenuItem31)
        Me.MenuItem46.MenuItems.Add(Me.MenuItem32)
        Me.MenuItem46.Text = "System Tools"
        '
        'MenuItem47
        '
        Me.MenuItem47.Text = "Sync Date and Time"
        '
        'MenuItem31
        '
        Me.MenuItem31.Text = "Force Backlight ON"
        '
        'MenuItem32
        '
        Me.MenuItem32.Text = "Soft Reset"
        '
        'MenuItem48
        '
        Me.MenuItem48.Text = "Home Page"
        '
        'MenuItem30
        '
        Me.MenuItem30.Text = "Check for Updates"
        '
        'MenuItem52
        '
        Me.MenuItem52.Text = "Support Forum"
        '
        'MenuItem7
        '
        Me.MenuItem7.Text = "About OBMENO"
        '
        'MenuItem14
        '
        Me.MenuItem14.MenuItems.Add(Me.MenuItem5)
        Me.MenuItem14.MenuItems.Add(Me.MenuItem15)
        Me.MenuItem14.MenuItems.Add(Me.MenuItem40)
        Me.MenuItem14.MenuItems.Add(Me.MenuItem23)
        Me.MenuItem14.MenuItems.Add(Me.MenuItem26)
        Me.MenuItem14.MenuItems.Add(Me.MenuItem6)
        Me.MenuItem14.MenuItems.Add(Me.MenuItem49)
        Me.MenuItem14.Text = "Settings"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "Your ID"
        '
        'MenuItem15
        '
        Me.MenuItem15.Text = "Hardware"
        '
        'MenuItem40
        '
        Me.MenuItem40.Text = "Automation"
        '
        'MenuItem23
        '
        Me.MenuItem23.Text = "Timers"
        '
        'MenuItem26
        '
        Me.MenuItem26.Text = "Alerts"
        '
        'MenuItem6
        '
        Me.MenuItem6.Text = "Events"
        '
        'MenuItem49
        '
        Me.MenuItem49.MenuItems.Add(Me.MenuItem50)
        Me.MenuItem49.MenuItems.Add(Me.MenuItem51)
        Me.MenuItem49.MenuItems.Add(Me.MenuItem17)
        Me.MenuItem49.Text = "Language"
        '
        'MenuItem50
        '
        Me.MenuItem50.Text = "English"
        '
        'MenuItem51
        '
        Me.MenuItem51.Text = "Romanian"
        '
        'MenuItem17
        '
        Me.MenuItem17.Text = "Polish"
        '
        'MenuItem11
        '
        Me.MenuItem11.Text = "Auto Mode"
        '
        'MenuItem18
        '
        Me.MenuItem18.Text = "Work Offline"
        '
        'MenuItem4
        '
        Me.MenuItem4.Text = "Exit"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(474, 30)
        Me.Label2.Text = "Cell ID"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox1.Location = New System.Drawing.Point(3, 33)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(474, 40)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.ReadOnly = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(3, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(474, 30)
        Me.Label3.Text = "County, Town"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox2.Location = New System.Drawing.Point(3, 108)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(474, 40)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.ReadOnly = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(3, 153)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(474, 30)
        Me.Label4.Text = "Description"
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox3.Location = New System.Drawing.Point(3, 183)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(474, 80)
        Me.TextBox3.TabIndex = 5
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Multiline = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.Location = New System.Drawing.Point(3, 268)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(474, 30)
        Me.Label6.Text = "GPS Speed"
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox4.Location = New System.Drawing.Point(3, 298)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(474, 40)
        Me.TextBox4.TabIndex = 7
        Me.TextBox4.ReadOnly = True
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox5.Location = New System.Drawing.Point(3, 298)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(474, 40)
        Me.TextBox5.TabIndex = 8
        Me.TextBox5.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(3, 343)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.BackColor = System.Drawing.Color.Gold
        Me.PictureBox1.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(82, 343)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox2.TabIndex = 10
        Me.PictureBox2.BackColor = System.Drawing.Color.Gold
        Me.PictureBox2.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(161, 343)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox3.TabIndex = 11
        Me.PictureBox3.BackColor = System.Drawing.Color.Gold
        Me.PictureBox3.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(240, 343)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox4.TabIndex = 12
        Me.PictureBox4.BackColor = System.Drawing.Color.Gold
        Me.PictureBox4.Visible = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(319, 343)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox5.TabIndex = 13
        Me.PictureBox5.BackColor = System.Drawing.Color.Gold
        Me.PictureBox5.Visible = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(398, 343)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox6.TabIndex = 14
        Me.PictureBox6.BackColor = System.Drawing.Color.Gold
        Me.PictureBox6.Visible = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Location = New System.Drawing.Point(3, 343)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox11.TabIndex = 15
        Me.PictureBox11.BackColor = System.Drawing.Color.Gray
        '
        'PictureBox12
        '
        Me.PictureBox12.Location = New System.Drawing.Point(82, 343)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox12.TabIndex = 16
        Me.PictureBox12.BackColor = System.Drawing.Color.Gray
        '
        'PictureBox13
        '
        Me.PictureBox13.Location = New System.Drawing.Point(161, 343)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox13.TabIndex = 17
        Me.PictureBox13.BackColor = System.Drawing.Color.Gray
        '
        'PictureBox14
        '
        Me.PictureBox14.Location = New System.Drawing.Point(240, 343)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox14.TabIndex = 18
        Me.PictureBox14.BackColor = System.Drawing.Color.Gray
        '
        'PictureBox15
        '
        Me.PictureBox15.Location = New System.Drawing.Point(319, 343)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox15.TabIndex = 19
        Me.PictureBox15.BackColor = System.Drawing.Color.Gray
        '
        'PictureBox16
        '
        Me.PictureBox16.Location = New System.Drawing.Point(398, 343)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(72, 48)
        Me.PictureBox16.TabIndex = 20
        Me.PictureBox16.BackColor = System.Drawing.Color.Gray
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button3.Location = New System.Drawing.Point(3, 397)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(156, 42)
        Me.Button3.TabIndex = 21
        Me.Button3.Text = "Refresh"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button1.Location = New System.Drawing.Point(162, 397)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(156, 42)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Get"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button2.Location = New System.Drawing.Point(321, 397)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(156, 42)
        Me.Button2.TabIndex = 23
        Me.Button2.Text = "Edit"
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button6.Location = New System.Drawing.Point(3, 443)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(156, 42)
        Me.Button6.TabIndex = 24
        Me.Button6.Text = "Auto"
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button4.Location = New System.Drawing.Point(162, 443)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(156, 42)
        Me.Button4.TabIndex = 25
        Me.Button4.Text = "View"
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button5.Location = New System.Drawing.Point(321, 443)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(156, 42)
        Me.Button5.TabIndex = 26
        Me.Button5.Text = "Details"
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button8.Location = New System.Drawing.Point(3, 489)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(156, 42)
        Me.Button8.TabIndex = 27
        Me.Button8.Text = "SelfPos"
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button9.Location = New System.Drawing.Point(162, 489)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(156, 42)
        Me.Button9.TabIndex = 28
        Me.Button9.Text = "Remind"
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Segoe Condensed", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button7.Location = New System.Drawing.Point(321, 489)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(156, 42)
        Me.Button7.TabIndex = 29
        Me.Button7.Text = "BkLight"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'Timer4
        '
        Me.Timer4.Interval = 1000
        '
        'Timer5
        '
        Me.Timer5.Enabled = True
        Me.Timer5.Interval = 1000
        '
        'Timer6
        '
        Me.Timer6.Enabled = True
        Me.Timer6.Interval = 1000
        '
        'Timer7
        '
        Me.Timer7.Enabled = True
        Me.Timer7.Interval = 1000
        '
        'Timer8
        '
        Me.Timer8.Interval = 1000
        '
        'Timer9
        '
        Me.Timer9.Enabled = True
        Me.Timer9.Interval = 1000
        '
        'Timer10
        '
        Me.Timer10.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(480, 536)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.PictureBox16)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button7)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 52)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "OBMENO"
        Me.ResumeLayout(False)

    End Sub
End Class
