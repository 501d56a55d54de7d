<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.button_filezilla_install = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.button_ftpreg = New System.Windows.Forms.Button()
        Me.radiobutton_ftp_d = New System.Windows.Forms.RadioButton()
        Me.radiobutton_ftp_c = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.button_ftpsetup = New System.Windows.Forms.Button()
        Me.textbox_id = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.combobox_port = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox_ipaddress = New System.Windows.Forms.TextBox()
        Me.TextBox_hostname = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.label_pathinfo = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel_mfpmanual = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel_fzmanual = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.button_filezilla_install)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(622, 59)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "1. 프로그램 설치"
        '
        'button_filezilla_install
        '
        Me.button_filezilla_install.Location = New System.Drawing.Point(19, 19)
        Me.button_filezilla_install.Name = "button_filezilla_install"
        Me.button_filezilla_install.Size = New System.Drawing.Size(579, 30)
        Me.button_filezilla_install.TabIndex = 1
        Me.button_filezilla_install.Text = "FTP서버 설치 (FileZilla Server)"
        Me.button_filezilla_install.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.button_ftpreg)
        Me.GroupBox2.Controls.Add(Me.radiobutton_ftp_d)
        Me.GroupBox2.Controls.Add(Me.radiobutton_ftp_c)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.button_ftpsetup)
        Me.GroupBox2.Controls.Add(Me.textbox_id)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.combobox_port)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 77)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(622, 79)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "2. FTP 설정"
        '
        'button_ftpreg
        '
        Me.button_ftpreg.Enabled = False
        Me.button_ftpreg.Location = New System.Drawing.Point(409, 43)
        Me.button_ftpreg.Name = "button_ftpreg"
        Me.button_ftpreg.Size = New System.Drawing.Size(189, 28)
        Me.button_ftpreg.TabIndex = 7
        Me.button_ftpreg.Text = "FTP 포트 허용"
        Me.button_ftpreg.UseVisualStyleBackColor = True
        '
        'radiobutton_ftp_d
        '
        Me.radiobutton_ftp_d.AutoSize = True
        Me.radiobutton_ftp_d.BackgroundImage = CType(resources.GetObject("radiobutton_ftp_d.BackgroundImage"), System.Drawing.Image)
        Me.radiobutton_ftp_d.Location = New System.Drawing.Point(305, 43)
        Me.radiobutton_ftp_d.Name = "radiobutton_ftp_d"
        Me.radiobutton_ftp_d.Size = New System.Drawing.Size(70, 17)
        Me.radiobutton_ftp_d.TabIndex = 6
        Me.radiobutton_ftp_d.TabStop = True
        Me.radiobutton_ftp_d.Text = "D:\scan"
        Me.radiobutton_ftp_d.UseVisualStyleBackColor = True
        '
        'radiobutton_ftp_c
        '
        Me.radiobutton_ftp_c.AutoSize = True
        Me.radiobutton_ftp_c.BackgroundImage = CType(resources.GetObject("radiobutton_ftp_c.BackgroundImage"), System.Drawing.Image)
        Me.radiobutton_ftp_c.Checked = True
        Me.radiobutton_ftp_c.Location = New System.Drawing.Point(305, 20)
        Me.radiobutton_ftp_c.Name = "radiobutton_ftp_c"
        Me.radiobutton_ftp_c.Size = New System.Drawing.Size(69, 17)
        Me.radiobutton_ftp_c.TabIndex = 5
        Me.radiobutton_ftp_c.TabStop = True
        Me.radiobutton_ftp_c.Text = "C:\scan"
        Me.radiobutton_ftp_c.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(235, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "폴더경로 : "
        '
        'button_ftpsetup
        '
        Me.button_ftpsetup.Location = New System.Drawing.Point(409, 9)
        Me.button_ftpsetup.Name = "button_ftpsetup"
        Me.button_ftpsetup.Size = New System.Drawing.Size(189, 28)
        Me.button_ftpsetup.TabIndex = 3
        Me.button_ftpsetup.Text = "FTP 공유폴더 설정"
        Me.button_ftpsetup.UseVisualStyleBackColor = True
        '
        'textbox_id
        '
        Me.textbox_id.Location = New System.Drawing.Point(83, 47)
        Me.textbox_id.Name = "textbox_id"
        Me.textbox_id.Size = New System.Drawing.Size(125, 20)
        Me.textbox_id.TabIndex = 3
        Me.textbox_id.Text = "Ralvirix"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "사용자명 : "
        '
        'combobox_port
        '
        Me.combobox_port.FormattingEnabled = True
        Me.combobox_port.Items.AddRange(New Object() {"20", "21", "22"})
        Me.combobox_port.Location = New System.Drawing.Point(83, 19)
        Me.combobox_port.Name = "combobox_port"
        Me.combobox_port.Size = New System.Drawing.Size(125, 21)
        Me.combobox_port.TabIndex = 1
        Me.combobox_port.Text = "21"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "포트번호 : "
        '
        'GroupBox4
        '
        Me.GroupBox4.BackgroundImage = CType(resources.GetObject("GroupBox4.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox4.Controls.Add(Me.TextBox_ipaddress)
        Me.GroupBox4.Controls.Add(Me.TextBox_hostname)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 162)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(336, 78)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "현재 PC 정보"
        '
        'TextBox_ipaddress
        '
        Me.TextBox_ipaddress.BackColor = System.Drawing.Color.White
        Me.TextBox_ipaddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_ipaddress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox_ipaddress.Location = New System.Drawing.Point(102, 41)
        Me.TextBox_ipaddress.Name = "TextBox_ipaddress"
        Me.TextBox_ipaddress.ReadOnly = True
        Me.TextBox_ipaddress.Size = New System.Drawing.Size(226, 13)
        Me.TextBox_ipaddress.TabIndex = 5
        Me.TextBox_ipaddress.Text = "( 확인 중 )"
        '
        'TextBox_hostname
        '
        Me.TextBox_hostname.BackColor = System.Drawing.Color.White
        Me.TextBox_hostname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_hostname.Location = New System.Drawing.Point(102, 21)
        Me.TextBox_hostname.Name = "TextBox_hostname"
        Me.TextBox_hostname.ReadOnly = True
        Me.TextBox_hostname.Size = New System.Drawing.Size(226, 13)
        Me.TextBox_hostname.TabIndex = 4
        Me.TextBox_hostname.Text = "( 확인 중 )"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(43, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "IP 주소 : "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "호스트네임 : "
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(148, 253)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(383, 131)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'label_pathinfo
        '
        Me.label_pathinfo.AutoSize = True
        Me.label_pathinfo.Location = New System.Drawing.Point(79, 390)
        Me.label_pathinfo.Name = "label_pathinfo"
        Me.label_pathinfo.Size = New System.Drawing.Size(58, 13)
        Me.label_pathinfo.TabIndex = 6
        Me.label_pathinfo.Text = "( 확인 중 )"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 390)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "현재 경로:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LinkLabel_mfpmanual)
        Me.GroupBox3.Controls.Add(Me.LinkLabel_fzmanual)
        Me.GroupBox3.Location = New System.Drawing.Point(354, 162)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(279, 77)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "도움말 바로가기"
        '
        'LinkLabel_mfpmanual
        '
        Me.LinkLabel_mfpmanual.AutoSize = True
        Me.LinkLabel_mfpmanual.Location = New System.Drawing.Point(17, 44)
        Me.LinkLabel_mfpmanual.Name = "LinkLabel_mfpmanual"
        Me.LinkLabel_mfpmanual.Size = New System.Drawing.Size(81, 13)
        Me.LinkLabel_mfpmanual.TabIndex = 1
        Me.LinkLabel_mfpmanual.TabStop = True
        Me.LinkLabel_mfpmanual.Text = "FTP 스캔 설정"
        '
        'LinkLabel_fzmanual
        '
        Me.LinkLabel_fzmanual.AutoSize = True
        Me.LinkLabel_fzmanual.Location = New System.Drawing.Point(17, 24)
        Me.LinkLabel_fzmanual.Name = "LinkLabel_fzmanual"
        Me.LinkLabel_fzmanual.Size = New System.Drawing.Size(153, 13)
        Me.LinkLabel_fzmanual.TabIndex = 0
        Me.LinkLabel_fzmanual.TabStop = True
        Me.LinkLabel_fzmanual.Text = "jalvolor 간편스캔 (FileZilla) 설정"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(646, 407)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.label_pathinfo)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "jalvolor 간편 스캔 (64bit)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents button_filezilla_install As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents combobox_port As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents radiobutton_ftp_d As System.Windows.Forms.RadioButton
    Friend WithEvents radiobutton_ftp_c As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents button_ftpsetup As System.Windows.Forms.Button
    Friend WithEvents textbox_id As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents label_pathinfo As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents button_ftpreg As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel_mfpmanual As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel_fzmanual As System.Windows.Forms.LinkLabel
    Friend WithEvents TextBox_hostname As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_ipaddress As System.Windows.Forms.TextBox

End Class
