Partial Class frm_main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt_m1_usercode As System.Windows.Forms.TextBox
    Friend WithEvents cmd_new_calculate As System.Windows.Forms.Button
    Friend WithEvents txt_Site_code As System.Windows.Forms.TextBox
    Friend WithEvents txt_card_number As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents sc As System.Windows.Forms.TextBox
    Friend WithEvents cn As System.Windows.Forms.TextBox
    Friend WithEvents m1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_end_software As System.Windows.Forms.Button
    Friend WithEvents btn_Calculate_Card_Number As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btn_copy As System.Windows.Forms.Button
    Friend WithEvents btn_paste As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_main))
        Me.btn_end_software = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btn_copy = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_Site_code = New System.Windows.Forms.TextBox()
        Me.txt_card_number = New System.Windows.Forms.TextBox()
        Me.txt_m1_usercode = New System.Windows.Forms.TextBox()
        Me.cmd_new_calculate = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_paste = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.sc = New System.Windows.Forms.TextBox()
        Me.cn = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.m1 = New System.Windows.Forms.TextBox()
        Me.btn_Calculate_Card_Number = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_end_software
        '
        Me.btn_end_software.Location = New System.Drawing.Point(920, 432)
        Me.btn_end_software.Name = "btn_end_software"
        Me.btn_end_software.Size = New System.Drawing.Size(96, 24)
        Me.btn_end_software.TabIndex = 7
        Me.btn_end_software.Text = "EXIT"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btn_copy)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.ListBox1)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txt_Site_code)
        Me.GroupBox3.Controls.Add(Me.txt_card_number)
        Me.GroupBox3.Controls.Add(Me.txt_m1_usercode)
        Me.GroupBox3.Controls.Add(Me.cmd_new_calculate)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(472, 336)
        Me.GroupBox3.TabIndex = 29
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Convert to M1 User Code"
        '
        'btn_copy
        '
        Me.btn_copy.BackColor = System.Drawing.Color.RosyBrown
        Me.btn_copy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_copy.Location = New System.Drawing.Point(280, 160)
        Me.btn_copy.Name = "btn_copy"
        Me.btn_copy.Size = New System.Drawing.Size(72, 24)
        Me.btn_copy.TabIndex = 105
        Me.btn_copy.Text = "Copy"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkRed
        Me.Label6.Location = New System.Drawing.Point(96, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(304, 16)
        Me.Label6.TabIndex = 104
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(272, 120)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(168, 16)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Step 3: Calculate"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(272, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(168, 16)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Step 2: Enter Card Number"
        '
        'ListBox1
        '
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox1.Items.AddRange(New Object() {"EXAMPLE:", "Number printed on the card = 1234567890  243  45457", "Ignore the first group of numbers", "Site code = 243", "Card number = 45457"})
        Me.ListBox1.Location = New System.Drawing.Point(24, 224)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(392, 80)
        Me.ListBox1.TabIndex = 38
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(272, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(176, 16)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Step 1: Enter Site Code"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 24)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "M1 User Code"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 24)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Card Number"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 24)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Site Code"
        '
        'txt_Site_code
        '
        Me.txt_Site_code.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txt_Site_code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Site_code.ForeColor = System.Drawing.Color.DarkRed
        Me.txt_Site_code.Location = New System.Drawing.Point(96, 40)
        Me.txt_Site_code.Name = "txt_Site_code"
        Me.txt_Site_code.Size = New System.Drawing.Size(168, 20)
        Me.txt_Site_code.TabIndex = 100
        Me.txt_Site_code.Text = ""
        '
        'txt_card_number
        '
        Me.txt_card_number.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txt_card_number.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_card_number.ForeColor = System.Drawing.Color.DarkRed
        Me.txt_card_number.Location = New System.Drawing.Point(96, 72)
        Me.txt_card_number.Name = "txt_card_number"
        Me.txt_card_number.Size = New System.Drawing.Size(168, 20)
        Me.txt_card_number.TabIndex = 101
        Me.txt_card_number.Text = ""
        '
        'txt_m1_usercode
        '
        Me.txt_m1_usercode.BackColor = System.Drawing.Color.DimGray
        Me.txt_m1_usercode.ForeColor = System.Drawing.Color.White
        Me.txt_m1_usercode.Location = New System.Drawing.Point(96, 160)
        Me.txt_m1_usercode.Name = "txt_m1_usercode"
        Me.txt_m1_usercode.Size = New System.Drawing.Size(168, 20)
        Me.txt_m1_usercode.TabIndex = 103
        Me.txt_m1_usercode.Text = ""
        '
        'cmd_new_calculate
        '
        Me.cmd_new_calculate.Location = New System.Drawing.Point(96, 112)
        Me.cmd_new_calculate.Name = "cmd_new_calculate"
        Me.cmd_new_calculate.Size = New System.Drawing.Size(168, 24)
        Me.cmd_new_calculate.TabIndex = 102
        Me.cmd_new_calculate.Text = "Calculate"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn_paste)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.ListBox2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.sc)
        Me.GroupBox1.Controls.Add(Me.cn)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.m1)
        Me.GroupBox1.Controls.Add(Me.btn_Calculate_Card_Number)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Location = New System.Drawing.Point(504, 72)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 336)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Convert to Card Number"
        '
        'btn_paste
        '
        Me.btn_paste.BackColor = System.Drawing.Color.RosyBrown
        Me.btn_paste.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_paste.Location = New System.Drawing.Point(64, 80)
        Me.btn_paste.Name = "btn_paste"
        Me.btn_paste.Size = New System.Drawing.Size(72, 24)
        Me.btn_paste.TabIndex = 211
        Me.btn_paste.Text = "Paste"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(320, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(184, 16)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "Step 2: Calculate"
        '
        'ListBox2
        '
        Me.ListBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox2.Items.AddRange(New Object() {"1 - The M1 User Code is the 12 digit number.", "e.g: 00F660730000", "", "The software will then give you the Site Code and the Card Number."})
        Me.ListBox2.Location = New System.Drawing.Point(40, 224)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(392, 80)
        Me.ListBox2.TabIndex = 38
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(320, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 16)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Step 1: Enter the M1 User Code"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 176)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 24)
        Me.Label13.TabIndex = 206
        Me.Label13.Text = "Card Number"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 136)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 24)
        Me.Label14.TabIndex = 205
        Me.Label14.Text = "Site Code"
        '
        'sc
        '
        Me.sc.BackColor = System.Drawing.SystemColors.ControlDark
        Me.sc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sc.Enabled = False
        Me.sc.ForeColor = System.Drawing.Color.White
        Me.sc.Location = New System.Drawing.Point(144, 136)
        Me.sc.Name = "sc"
        Me.sc.Size = New System.Drawing.Size(168, 20)
        Me.sc.TabIndex = 209
        Me.sc.Text = ""
        '
        'cn
        '
        Me.cn.BackColor = System.Drawing.SystemColors.ControlDark
        Me.cn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cn.Enabled = False
        Me.cn.ForeColor = System.Drawing.Color.White
        Me.cn.Location = New System.Drawing.Point(144, 168)
        Me.cn.Name = "cn"
        Me.cn.Size = New System.Drawing.Size(168, 20)
        Me.cn.TabIndex = 210
        Me.cn.Text = ""
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(112, 24)
        Me.Label15.TabIndex = 204
        Me.Label15.Text = "M1 User Code"
        '
        'm1
        '
        Me.m1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.m1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m1.ForeColor = System.Drawing.Color.DarkRed
        Me.m1.Location = New System.Drawing.Point(144, 40)
        Me.m1.Name = "m1"
        Me.m1.Size = New System.Drawing.Size(168, 20)
        Me.m1.TabIndex = 207
        Me.m1.Text = ""
        '
        'btn_Calculate_Card_Number
        '
        Me.btn_Calculate_Card_Number.Location = New System.Drawing.Point(144, 80)
        Me.btn_Calculate_Card_Number.Name = "btn_Calculate_Card_Number"
        Me.btn_Calculate_Card_Number.Size = New System.Drawing.Size(168, 24)
        Me.btn_Calculate_Card_Number.TabIndex = 208
        Me.btn_Calculate_Card_Number.Text = "Calculate"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkRed
        Me.Label12.Location = New System.Drawing.Point(16, 200)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(432, 16)
        Me.Label12.TabIndex = 44
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(176, 64)
        Me.PictureBox2.TabIndex = 32
        Me.PictureBox2.TabStop = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Image = CType(resources.GetObject("Label7.Image"), System.Drawing.Image)
        Me.Label7.Location = New System.Drawing.Point(400, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(200, 48)
        Me.Label7.TabIndex = 33
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1040, 472)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btn_end_software)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(-99999, -99999)
        Me.Name = "frm_main"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "M1 Prox Code Calculator - Version 1.0.02"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
