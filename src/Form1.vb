Imports System
Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Net.Dns
Imports System.Reflection
Imports System.Security.Principal


''' <summary>
''' Main and only form of the tool: it shows where the program runs from and the machine's host name
''' and IP, installs FileZilla Server through a bundled batch file, writes a one-user server
''' configuration and a firewall .reg file into the server's install folder, and opens bundled PDF
''' manuals. Every bundled file is found relative to current_path, so Form1_Load has to run before
''' any button handler.
''' </summary>
Class Form1
    ''' <summary>
    ''' Folder of the running assembly, set once in Form1_Load and read by every handler that
    ''' reaches a bundled file. It comes from the CodeBase URI, so it keeps a scheme prefix such as
    ''' "file:\" in front of the drive letter, which is why the file copy below strips six
    ''' characters from it.
    ''' </summary>
    Dim current_path As String

    ''' <summary>
    ''' Fills the informational controls and warns about missing administrator rights. It only warns
    ''' and never blocks, so the later handlers can still fail when they write under Program Files
    ''' or import the .reg file.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '실행경로 읽어서 폼 컨트롤에 표시
        current_path = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().CodeBase)
        ' The label shows the path with its URI prefix still attached.
        label_pathinfo.Text = current_path


        '호스트네임 및 IP확인
        Dim myhostname As String
        myhostname = GetHostName()
        Dim myIP As String
        ' Shows only the first address the resolver returns for the host name. An empty address
        ' list would make this index throw while the form is loading.
        myIP = Dns.Resolve(myhostname).AddressList(0).ToString
        ' The success message in button_ftpsetup_Click reads these two text boxes back, so
        ' whatever they show is what the user is told to type on the device.
        TextBox_hostname.Text = myhostname
        TextBox_ipaddress.Text = myIP


        ' Role check against the built-in Administrators group for the current process token.
        ' Under UAC a non-elevated process of an admin account normally reports False here as
        ' well, so the warning appears until the program is started elevated.
        Dim identity As WindowsIdentity = WindowsIdentity.GetCurrent()
        Dim principal As New WindowsPrincipal(identity)
        Dim isAdmin As Boolean = principal.IsInRole(WindowsBuiltInRole.Administrator)
        If isAdmin = False Then
            MsgBox("일반 사용자 계정으로 로그인 중입니다. 일부 기능이 정상 동작하지 않을 수 있습니다. 실행 파일에 오른쪽 클릭 후 관리자 권한으로 실행해 주세요")
        End If

    End Sub

    ''' <summary>
    ''' Starts the bundled silent installer script from the "filezilla" subfolder of current_path.
    ''' The setup button afterwards detects whether the install succeeded by looking for the server
    ''' folder.
    ''' </summary>
    Private Sub button_filezilla_install_Click(sender As Object, e As EventArgs) Handles button_filezilla_install.Click
        ' 간편스캔 설치 배치파일 실행
        Dim target_file As String = current_path + "\filezilla\silent_setup.bat"
        Process.Start(target_file)

    End Sub


    ''' <summary>
    ''' Configures an installed FileZilla Server. It looks for the install folder first under
    ''' "Program Files (x86)" and then under "Program Files". It backs up and replaces the server
    ''' XML, copies in and starts the bundled config executable, writes a single user with a fresh
    ''' random password and a scan home folder, then writes a firewall .reg file and enables the
    ''' button that imports it. The two branches are identical except for the base folder and the
    ''' reload batch file name.
    ''' </summary>
    Private Sub button_ftpsetup_Click(sender As Object, e As EventArgs) Handles button_ftpsetup.Click


        ' FTP서버 폴더 옵션 설정
        ' 바탕화면 아이콘 삭제
        If My.Computer.FileSystem.FileExists("C:\Users\Public\Desktop\FileZilla Server Interface.lnk") Then
            ' Removes the FileZilla Server Interface shortcut from the all-users desktop. This is
            ' done before the folder check, so it happens even when no server folder is found.
            My.Computer.FileSystem.DeleteFile("C:\Users\Public\Desktop\FileZilla Server Interface.lnk")
        End If


        ' 64bit 파일 존재확인
        If My.Computer.FileSystem.DirectoryExists("C:\Program Files (x86)\FileZilla Server") Then
            ' The port combo box text is converted implicitly to Integer. Non-numeric text throws
            ' here, before any file in the server folder is touched. The same number goes into
            ' both the XML Serverports item and the firewall rule's LPort.
            Dim target_port As Integer = combobox_port.Text
            ' XML파일 백업 및 삭제
            If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\FileZilla Server\FileZilla Server.xml.old") Then
                MsgBox("기존 백업 파일이 발견되었습니다. 자동삭제 후 진행합니다.")
                ' An old backup is removed first because CopyFile without the overwrite flag
                ' throws when the destination already exists. Only one generation of backup is
                ' kept.
                My.Computer.FileSystem.DeleteFile("C:\Program Files (x86)\FileZilla Server\FileZilla Server.xml.old")
            End If
            If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\FileZilla Server\FileZilla Server.xml") Then
                ' The current configuration is kept as .xml.old and then deleted, so File.Create
                ' below always starts from an empty file. When no XML exists yet, no backup is
                ' made.
                My.Computer.FileSystem.CopyFile("C:\Program Files (x86)\FileZilla Server\FileZilla Server.xml", "C:\Program Files (x86)\FileZilla Server\FileZilla Server.xml.old")
                My.Computer.FileSystem.DeleteFile("C:\Program Files (x86)\FileZilla Server\FileZilla Server.xml")
            Else

            End If
            ' The config executable is copied from the bundled Filezilla folder only if it is not
            ' already in the server folder. Either way it is launched right after, before the new
            ' XML has been written.
            If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\FileZilla Server\RalvirixFTPconfig.exe") = False Then
                ' Remove(0, 6) drops the URI prefix that current_path carries, for example
                ' "file:\C:\tools" becomes "C:\tools", so CopyFile gets a plain file-system path.
                Dim source_file_ricohftp As String = current_path.Remove(0, 6) + "\Filezilla\RalvirixFTPconfig.exe"
                My.Computer.FileSystem.CopyFile(source_file_ricohftp, "C:\Program Files (x86)\FileZilla Server\RalvirixFTPconfig.exe")
                Dim target_file_ricohftp As String = "C:\Program Files (x86)\FileZilla Server\RalvirixFTPconfig.exe"
                Process.Start(target_file_ricohftp)
            Else
                Dim target_file_ricohftp As String = "C:\Program Files (x86)\FileZilla Server\RalvirixFTPconfig.exe"
                Process.Start(target_file_ricohftp)
            End If


            ' XML파일 생성
            Dim filename As String = "C:\Program Files (x86)\FileZilla Server\FileZilla Server.xml"
            ' The XML file is created and held open while the password is generated and the home
            ' folder is prepared. It is closed only after the full document has been written.
            Dim fs As FileStream = File.Create(filename)
            ' A new password is generated on every run. Only its hash is stored in the XML, and
            ' the plain text is shown once in the completion message.
            Dim target_pass As String = make_ftp_password()
            ' The user name is escaped because it is inserted into a quoted XML attribute. A name
            ' containing a quote or "<" would otherwise break the file. The folder paths need no
            ' escaping because they are fixed literals.
            Dim target_id As String = Security.SecurityElement.Escape(textbox_id.Text)
            Dim target_folder As String = "c:\scan"
            ' The radio button picks C: or D: for the home folder. The chosen folder is created
            ' when missing, so the Permission entry always points at an existing directory. D: has
            ' to exist as a drive for CreateDirectory to succeed.
            If radiobutton_ftp_c.Checked = True Then
                If My.Computer.FileSystem.DirectoryExists("c:\scan") Then
                Else
                    My.Computer.FileSystem.CreateDirectory("c:\scan")
                End If
                target_folder = "c:\scan"
            Else
                If My.Computer.FileSystem.DirectoryExists("d:\scan") Then
                Else
                    My.Computer.FileSystem.CreateDirectory("d:\scan")
                End If
                target_folder = "d:\scan"
            End If

            ' Builds the whole server configuration as one string. It has one enabled user whose
            ' home directory (IsHome 1) allows read, write, delete, directory creation, deletion,
            ' listing and subdirectories. The listening port is the chosen one, and the admin port
            ' is fixed at 14147. GetBytes does not emit a byte-order mark even with
            ' UTF8Encoding(True), so the file starts directly with the root element. The Salt
            ' option holds the XML-escaped form of the same salt literal that ftp_password_hash
            ' appends, so changing one without the other makes logins fail.
            Dim xml_input As Byte() = New UTF8Encoding(True).GetBytes("<FileZillaServer>" & vbCrLf &
    "    <Groups />" & vbCrLf &
    "    <Users>" & vbCrLf &
    "        <User Name=""" & target_id & """>" & vbCrLf &
    "            <Option Name=""Pass"">" & ftp_password_hash(target_pass) & "</Option>" & vbCrLf &
    "            <Option Name=""Salt"">O2?O&amp;JcoCc&apos;h]9_pH.&gt;1[kry&gt;3,u1cncRpF7D][*0&gt;.&gt;:&gt;:1,S&quot;Sh4&apos;RdGgNrog&apos;</Option>" & vbCrLf &
    "            <Option Name=""Group"" />" & vbCrLf &
    "            <Option Name=""Bypass server userlimit"">0</Option>" & vbCrLf &
    "            <Option Name=""User Limit"">0</Option>" & vbCrLf &
    "            <Option Name=""IP Limit"">0</Option>" & vbCrLf &
    "            <Option Name=""Enabled"">1</Option>" & vbCrLf &
    "            <Option Name=""Comments"" />" & vbCrLf &
    "            <Option Name=""ForceSsl"">0</Option>" & vbCrLf &
    "            <IpFilter>" & vbCrLf &
    "                <Disallowed />" & vbCrLf &
    "                <Allowed />" & vbCrLf &
    "            </IpFilter>" & vbCrLf &
    "            <Permissions>" & vbCrLf &
    "                <Permission Dir=""" & target_folder & """>" & vbCrLf &
    "                    <Option Name=""FileRead"">1</Option>" & vbCrLf &
    "                    <Option Name=""FileWrite"">1</Option>" & vbCrLf &
    "                    <Option Name=""FileDelete"">1</Option>" & vbCrLf &
    "                    <Option Name=""FileAppend"">0</Option>" & vbCrLf &
    "                    <Option Name=""DirCreate"">1</Option>" & vbCrLf &
    "                    <Option Name=""DirDelete"">1</Option>" & vbCrLf &
    "                    <Option Name=""DirList"">1</Option>" & vbCrLf &
    "                    <Option Name=""DirSubdirs"">1</Option>" & vbCrLf &
    "                    <Option Name=""IsHome"">1</Option>" & vbCrLf &
    "                    <Option Name=""AutoCreate"">0</Option>" & vbCrLf &
    "                </Permission>" & vbCrLf &
    "            </Permissions>" & vbCrLf &
    "            <SpeedLimits DlType=""0"" DlLimit=""10"" ServerDlLimitBypass=""0"" UlType=""0"" UlLimit=""10"" ServerUlLimitBypass=""0"">" & vbCrLf &
    "                <Download />" & vbCrLf &
    "                <Upload />" & vbCrLf &
    "            </SpeedLimits>" & vbCrLf &
    "        </User>" & vbCrLf &
    "    </Users>" & vbCrLf &
    "    <Settings>" & vbCrLf &
    "        <Item name=""Serverports"" type=""string"">" & target_port & "</Item>" & vbCrLf &
    "        <Item name=""Number of Threads"" type=""numeric"">2</Item>" & vbCrLf &
    "        <Item name=""Maximum user count"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Timeout"" type=""numeric"">120</Item>" & vbCrLf &
    "        <Item name=""No Transfer Timeout"" type=""numeric"">600</Item>" & vbCrLf &
    "        <Item name=""Check data connection IP"" type=""numeric"">2</Item>" & vbCrLf &
    "        <Item name=""Service name"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""Service display name"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""Force TLS session resumption"" type=""numeric"">1</Item>" & vbCrLf &
    "        <Item name=""Login Timeout"" type=""numeric"">60</Item>" & vbCrLf &
    "        <Item name=""Show Pass in Log"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Custom PASV IP type"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Custom PASV IP"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""Custom PASV min port"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Custom PASV max port"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Initial Welcome Message"" type=""string"">FTP for RalviRix MFP</Item>" & vbCrLf &
    "        <Item name=""Admin port"" type=""numeric"">14147</Item>" & vbCrLf &
    "        <Item name=""Admin Password"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""Admin IP Bindings"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""Admin IP Addresses"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""Enable logging"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Logsize limit"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Logfile type"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Logfile delete time"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Disable IPv6"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Enable HASH"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Download Speedlimit Type"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Upload Speedlimit Type"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Download Speedlimit"" type=""numeric"">10</Item>" & vbCrLf &
    "        <Item name=""Upload Speedlimit"" type=""numeric"">10</Item>" & vbCrLf &
    "        <Item name=""Buffer Size"" type=""numeric"">32768</Item>" & vbCrLf &
    "        <Item name=""Custom PASV IP server"" type=""string"">http://ip.filezilla-project.org/ip.php</Item>" & vbCrLf &
    "        <Item name=""Use custom PASV ports"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Mode Z Use"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Mode Z min level"" type=""numeric"">1</Item>" & vbCrLf &
    "        <Item name=""Mode Z max level"" type=""numeric"">9</Item>" & vbCrLf &
    "        <Item name=""Mode Z allow local"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Mode Z disallowed IPs"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""IP Bindings"" type=""string"">*</Item>" & vbCrLf &
    "        <Item name=""IP Filter Allowed"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""IP Filter Disallowed"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""Hide Welcome Message"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Enable SSL"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Allow explicit SSL"" type=""numeric"">1</Item>" & vbCrLf &
    "        <Item name=""SSL Key file"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""SSL Certificate file"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""Implicit SSL ports"" type=""string"">990</Item>" & vbCrLf &
    "        <Item name=""Force explicit SSL"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Network Buffer Size"" type=""numeric"">262144</Item>" & vbCrLf &
    "        <Item name=""Force PROT P"" type=""numeric"">1</Item>" & vbCrLf &
    "        <Item name=""SSL Key Password"" type=""string""></Item>" & vbCrLf &
    "        <Item name=""Allow shared write"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""No External IP On Local"" type=""numeric"">1</Item>" & vbCrLf &
    "        <Item name=""Active ignore local"" type=""numeric"">1</Item>" & vbCrLf &
    "        <Item name=""Autoban enable"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Autoban attempts"" type=""numeric"">10</Item>" & vbCrLf &
    "        <Item name=""Autoban type"" type=""numeric"">0</Item>" & vbCrLf &
    "        <Item name=""Autoban time"" type=""numeric"">1</Item>" & vbCrLf &
    "        <Item name=""Minimum TLS version"" type=""numeric"">0</Item>" & vbCrLf &
    "        <SpeedLimits>" & vbCrLf &
    "            <Download />" & vbCrLf &
    "            <Upload />" & vbCrLf &
    "        </SpeedLimits>" & vbCrLf &
    "    </Settings>" & vbCrLf &
    "</FileZillaServer>" & vbCrLf)
            ' Writes the encoded bytes and closes the file.
            fs.Write(xml_input, 0, xml_input.Length)
            fs.Close()

            ' 레지스트리 파일 생성
            Dim filename_reg As String = "C:\Program Files (x86)\FileZilla Server\FileZilla Server.reg"
            ' The firewall .reg file is created here but filled only after the completion message
            ' and the reload script. The file stays open and empty until the write below.
            Dim reg_fs As FileStream = File.Create(filename_reg)
            ' Adds the same inbound rule under both ControlSet001 and CurrentControlSet: Allow,
            ' Dir=In, Protocol=6 (TCP), named "scan", with a fixed rule GUID. With port 21 the
            ' value contains "LPort=21". Using the same GUID each time means a later import
            ' overwrites the earlier rule instead of adding another one.
            Dim reg_input As Byte() = New UTF8Encoding(True).GetBytes("Windows Registry Editor Version 5.00" & vbCrLf &
    "" & vbCrLf &
    "[HKEY_LOCAL_MACHINE\SYSTEM\ControlSet001\Services\SharedAccess\Parameters\FirewallPolicy\FirewallRules]" & vbCrLf &
    """{025A4697-C3FB-4408-A2F4-04DAD5BBBB22}""=""v2.26|Action=Allow|Active=TRUE|Dir=In|Protocol=6|LPort=" & target_port & "|Name=scan|""" & vbCrLf &
    "" & vbCrLf &
    "[HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\SharedAccess\Parameters\FirewallPolicy\FirewallRules]" & vbCrLf &
    """{025A4697-C3FB-4408-A2F4-04DAD5BBBB22}""=""v2.26|Action=Allow|Active=TRUE|Dir=In|Protocol=6|LPort=" & target_port & "|Name=scan|""")
            ' This is the only place the plain password is shown. The XML keeps just its salted
            ' SHA-512 hash, so the user has to note it down for the multifunction device setup.
            MsgBox("FTP 설정이 완료되었습니다. " + vbCrLf + "현재 PC의 IP는 " + TextBox_ipaddress.Text + " 이며, 호스트네임은 " + TextBox_hostname.Text + " 입니다. " + vbCrLf + "FTP 비밀번호는 " + target_pass + " 입니다. " + vbCrLf + "복합기 설정 시 필요하니 메모해 주세요.")

            ' This reload script is for the "(x86)" install. The other branch runs
            ' config_reload32.bat instead.
            Dim target_file As String = current_path + "\filezilla\config_reload.bat"
            Process.Start(target_file)
            ' The registry bytes are written after the reload script has been started. Nothing in
            ' the script is shown to depend on this file.
            reg_fs.Write(reg_input, 0, reg_input.Length)
            reg_fs.Close()
            ' The import button is enabled only after a branch has written the .reg file. Until
            ' then the button stays in whatever state the designer gave it.
            button_ftpreg.Enabled = True
        Else
            '32bit 버전 설정파일 변경
            MsgBox("64bit Windows용 FileZilla Server를 찾을 수 없습니다. 32비트용 FileZilla Server를 확인 중입니다.")
            ' Fallback for an install under plain "Program Files". The steps mirror the branch
            ' above, with every path and the reload script name switched.
            If My.Computer.FileSystem.DirectoryExists("C:\Program Files\FileZilla Server") Then
                ' Same implicit port conversion as above. Invalid text throws before the backup.
                Dim target_port As Integer = combobox_port.Text
                ' XML파일 백업 및 삭제
                If My.Computer.FileSystem.FileExists("C:\Program Files\FileZilla Server\FileZilla Server.xml.old") Then
                    MsgBox("기존 백업 파일이 발견되었습니다. 자동삭제 후 진행합니다.")
                    My.Computer.FileSystem.DeleteFile("C:\Program Files\FileZilla Server\FileZilla Server.xml.old")
                End If
                If My.Computer.FileSystem.FileExists("C:\Program Files\FileZilla Server\FileZilla Server.xml") Then
                    My.Computer.FileSystem.CopyFile("C:\Program Files\FileZilla Server\FileZilla Server.xml", "C:\Program Files\FileZilla Server\FileZilla Server.xml.old")
                    My.Computer.FileSystem.DeleteFile("C:\Program Files\FileZilla Server\FileZilla Server.xml")
                Else

                End If
                If My.Computer.FileSystem.FileExists("C:\Program Files\FileZilla Server\RalvirixFTPconfig.exe") = False Then
                    ' Same six-character prefix strip as in the other branch, for the bundled
                    ' config executable.
                    Dim source_file_ricohftp As String = current_path.Remove(0, 6) + "\Filezilla\RalvirixFTPconfig.exe"
                    My.Computer.FileSystem.CopyFile(source_file_ricohftp, "C:\Program Files\FileZilla Server\RalvirixFTPconfig.exe")
                    Dim target_file_ricohftp As String = "C:\Program Files\FileZilla Server\RalvirixFTPconfig.exe"
                    Process.Start(target_file_ricohftp)
                Else
                    Dim target_file_ricohftp As String = "C:\Program Files\FileZilla Server\RalvirixFTPconfig.exe"
                    Process.Start(target_file_ricohftp)
                End If


                ' XML파일 생성
                Dim filename As String = "C:\Program Files\FileZilla Server\FileZilla Server.xml"
                ' Created and held open in the same way as in the other branch.
                Dim fs As FileStream = File.Create(filename)
                Dim target_pass As String = make_ftp_password()
                Dim target_id As String = Security.SecurityElement.Escape(textbox_id.Text)
                Dim target_folder As String = "c:\scan"
                If radiobutton_ftp_c.Checked = True Then
                    If My.Computer.FileSystem.DirectoryExists("c:\scan") Then
                    Else
                        My.Computer.FileSystem.CreateDirectory("c:\scan")
                    End If
                    target_folder = "c:\scan"
                Else
                    If My.Computer.FileSystem.DirectoryExists("d:\scan") Then
                    Else
                        My.Computer.FileSystem.CreateDirectory("d:\scan")
                    End If
                    target_folder = "d:\scan"
                End If

                ' Content is identical to the other branch's XML. Any change to the settings or
                ' the salt has to be made in both copies and kept consistent with
                ' ftp_password_hash.
                Dim xml_input As Byte() = New UTF8Encoding(True).GetBytes("<FileZillaServer>" & vbCrLf &
        "    <Groups />" & vbCrLf &
        "    <Users>" & vbCrLf &
        "        <User Name=""" & target_id & """>" & vbCrLf &
        "            <Option Name=""Pass"">" & ftp_password_hash(target_pass) & "</Option>" & vbCrLf &
        "            <Option Name=""Salt"">O2?O&amp;JcoCc&apos;h]9_pH.&gt;1[kry&gt;3,u1cncRpF7D][*0&gt;.&gt;:&gt;:1,S&quot;Sh4&apos;RdGgNrog&apos;</Option>" & vbCrLf &
        "            <Option Name=""Group"" />" & vbCrLf &
        "            <Option Name=""Bypass server userlimit"">0</Option>" & vbCrLf &
        "            <Option Name=""User Limit"">0</Option>" & vbCrLf &
        "            <Option Name=""IP Limit"">0</Option>" & vbCrLf &
        "            <Option Name=""Enabled"">1</Option>" & vbCrLf &
        "            <Option Name=""Comments"" />" & vbCrLf &
        "            <Option Name=""ForceSsl"">0</Option>" & vbCrLf &
        "            <IpFilter>" & vbCrLf &
        "                <Disallowed />" & vbCrLf &
        "                <Allowed />" & vbCrLf &
        "            </IpFilter>" & vbCrLf &
        "            <Permissions>" & vbCrLf &
        "                <Permission Dir=""" & target_folder & """>" & vbCrLf &
        "                    <Option Name=""FileRead"">1</Option>" & vbCrLf &
        "                    <Option Name=""FileWrite"">1</Option>" & vbCrLf &
        "                    <Option Name=""FileDelete"">1</Option>" & vbCrLf &
        "                    <Option Name=""FileAppend"">0</Option>" & vbCrLf &
        "                    <Option Name=""DirCreate"">1</Option>" & vbCrLf &
        "                    <Option Name=""DirDelete"">1</Option>" & vbCrLf &
        "                    <Option Name=""DirList"">1</Option>" & vbCrLf &
        "                    <Option Name=""DirSubdirs"">1</Option>" & vbCrLf &
        "                    <Option Name=""IsHome"">1</Option>" & vbCrLf &
        "                    <Option Name=""AutoCreate"">0</Option>" & vbCrLf &
        "                </Permission>" & vbCrLf &
        "            </Permissions>" & vbCrLf &
        "            <SpeedLimits DlType=""0"" DlLimit=""10"" ServerDlLimitBypass=""0"" UlType=""0"" UlLimit=""10"" ServerUlLimitBypass=""0"">" & vbCrLf &
        "                <Download />" & vbCrLf &
        "                <Upload />" & vbCrLf &
        "            </SpeedLimits>" & vbCrLf &
        "        </User>" & vbCrLf &
        "    </Users>" & vbCrLf &
        "    <Settings>" & vbCrLf &
        "        <Item name=""Serverports"" type=""string"">" & target_port & "</Item>" & vbCrLf &
        "        <Item name=""Number of Threads"" type=""numeric"">2</Item>" & vbCrLf &
        "        <Item name=""Maximum user count"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Timeout"" type=""numeric"">120</Item>" & vbCrLf &
        "        <Item name=""No Transfer Timeout"" type=""numeric"">600</Item>" & vbCrLf &
        "        <Item name=""Check data connection IP"" type=""numeric"">2</Item>" & vbCrLf &
        "        <Item name=""Service name"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""Service display name"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""Force TLS session resumption"" type=""numeric"">1</Item>" & vbCrLf &
        "        <Item name=""Login Timeout"" type=""numeric"">60</Item>" & vbCrLf &
        "        <Item name=""Show Pass in Log"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Custom PASV IP type"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Custom PASV IP"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""Custom PASV min port"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Custom PASV max port"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Initial Welcome Message"" type=""string"">FTP for RalviRix MFP</Item>" & vbCrLf &
        "        <Item name=""Admin port"" type=""numeric"">14147</Item>" & vbCrLf &
        "        <Item name=""Admin Password"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""Admin IP Bindings"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""Admin IP Addresses"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""Enable logging"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Logsize limit"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Logfile type"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Logfile delete time"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Disable IPv6"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Enable HASH"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Download Speedlimit Type"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Upload Speedlimit Type"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Download Speedlimit"" type=""numeric"">10</Item>" & vbCrLf &
        "        <Item name=""Upload Speedlimit"" type=""numeric"">10</Item>" & vbCrLf &
        "        <Item name=""Buffer Size"" type=""numeric"">32768</Item>" & vbCrLf &
        "        <Item name=""Custom PASV IP server"" type=""string"">http://ip.filezilla-project.org/ip.php</Item>" & vbCrLf &
        "        <Item name=""Use custom PASV ports"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Mode Z Use"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Mode Z min level"" type=""numeric"">1</Item>" & vbCrLf &
        "        <Item name=""Mode Z max level"" type=""numeric"">9</Item>" & vbCrLf &
        "        <Item name=""Mode Z allow local"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Mode Z disallowed IPs"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""IP Bindings"" type=""string"">*</Item>" & vbCrLf &
        "        <Item name=""IP Filter Allowed"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""IP Filter Disallowed"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""Hide Welcome Message"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Enable SSL"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Allow explicit SSL"" type=""numeric"">1</Item>" & vbCrLf &
        "        <Item name=""SSL Key file"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""SSL Certificate file"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""Implicit SSL ports"" type=""string"">990</Item>" & vbCrLf &
        "        <Item name=""Force explicit SSL"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Network Buffer Size"" type=""numeric"">262144</Item>" & vbCrLf &
        "        <Item name=""Force PROT P"" type=""numeric"">1</Item>" & vbCrLf &
        "        <Item name=""SSL Key Password"" type=""string""></Item>" & vbCrLf &
        "        <Item name=""Allow shared write"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""No External IP On Local"" type=""numeric"">1</Item>" & vbCrLf &
        "        <Item name=""Active ignore local"" type=""numeric"">1</Item>" & vbCrLf &
        "        <Item name=""Autoban enable"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Autoban attempts"" type=""numeric"">10</Item>" & vbCrLf &
        "        <Item name=""Autoban type"" type=""numeric"">0</Item>" & vbCrLf &
        "        <Item name=""Autoban time"" type=""numeric"">1</Item>" & vbCrLf &
        "        <Item name=""Minimum TLS version"" type=""numeric"">0</Item>" & vbCrLf &
        "        <SpeedLimits>" & vbCrLf &
        "            <Download />" & vbCrLf &
        "            <Upload />" & vbCrLf &
        "        </SpeedLimits>" & vbCrLf &
        "    </Settings>" & vbCrLf &
        "</FileZillaServer>" & vbCrLf)
                fs.Write(xml_input, 0, xml_input.Length)
                fs.Close()

                ' 레지스트리 파일 생성
                Dim filename_reg As String = "C:\Program Files\FileZilla Server\FileZilla Server.reg"
                Dim reg_fs As FileStream = File.Create(filename_reg)
                ' Same two firewall entries and the same GUID as the other branch.
                Dim reg_input As Byte() = New UTF8Encoding(True).GetBytes("Windows Registry Editor Version 5.00" & vbCrLf &
        "" & vbCrLf &
        "[HKEY_LOCAL_MACHINE\SYSTEM\ControlSet001\Services\SharedAccess\Parameters\FirewallPolicy\FirewallRules]" & vbCrLf &
        """{025A4697-C3FB-4408-A2F4-04DAD5BBBB22}""=""v2.26|Action=Allow|Active=TRUE|Dir=In|Protocol=6|LPort=" & target_port & "|Name=scan|""" & vbCrLf &
        "" & vbCrLf &
        "[HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\SharedAccess\Parameters\FirewallPolicy\FirewallRules]" & vbCrLf &
        """{025A4697-C3FB-4408-A2F4-04DAD5BBBB22}""=""v2.26|Action=Allow|Active=TRUE|Dir=In|Protocol=6|LPort=" & target_port & "|Name=scan|""")
                MsgBox("FTP 설정이 완료되었습니다. " + vbCrLf + "현재 PC의 IP는 " + TextBox_ipaddress.Text + " 이며, 호스트네임은 " + TextBox_hostname.Text + " 입니다. " + vbCrLf + "FTP 비밀번호는 " + target_pass + " 입니다. " + vbCrLf + "복합기 설정 시 필요하니 메모해 주세요.")

                ' The reload script for this install location.
                Dim target_file As String = current_path + "\filezilla\config_reload32.bat"
                Process.Start(target_file)
                reg_fs.Write(reg_input, 0, reg_input.Length)
                reg_fs.Close()
                ' Enables the import button only after this branch's .reg file has been written
                ' and closed.
                button_ftpreg.Enabled = True
            Else
                ' Reached when neither install folder exists. Nothing is written in this case,
                ' apart from the earlier desktop shortcut removal.
                MsgBox("설치된 FileZilla Server를 확인할 수 없습니다. 위 버튼의 FileZilla Server 설치를 먼저 진행해 주세요.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Imports the firewall rule by handing the .reg file to the shell's file association. It uses
    ''' the "(x86)" copy when present and otherwise the "Program Files" path without checking it.
    ''' Import normally needs elevation and a confirmation from the user.
    ''' </summary>
    Private Sub button_ftpreg_Click(sender As Object, e As EventArgs) Handles button_ftpreg.Click
        If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\FileZilla Server\FileZilla Server.reg") Then
            Process.Start("C:\Program Files (x86)\FileZilla Server\FileZilla Server.reg")
        Else
            Process.Start("C:\Program Files\FileZilla Server\FileZilla Server.reg")
        End If
    End Sub

    ' FTP 계정 비밀번호 (복합기 설정 시 입력): 무작위 10자리
    Private Function make_ftp_password() As String
        ' 32 symbols: the letters without l and o, and the digits without 0 and 1. Because 256 is
        ' a multiple of 32, every symbol is equally likely under the modulo below.
        Dim letters As String = "abcdefghijkmnpqrstuvwxyz23456789"
        ' The upper bound 9 gives ten elements, so the password is always ten characters long.
        Dim random_bytes(9) As Byte
        ' Uses the cryptographic generator, so the passwords are not predictable from a seed or
        ' the clock.
        Security.Cryptography.RandomNumberGenerator.Create().GetBytes(random_bytes)
        Dim password As String = ""
        For Each random_byte As Byte In random_bytes
            ' Each byte picks one symbol. Byte 200 gives 200 Mod 32 = 8, which is "i", and byte
            ' 255 gives 31, which is "9".
            password &= letters(random_byte Mod letters.Length)
        Next
        ' The result goes both into ftp_password_hash and, in plain text, into the completion
        ' message.
        Return password
    End Function

    ' XML파일의 Pass 값: 비밀번호 + Salt의 SHA512
    Private Function ftp_password_hash(password As String) As String
        ' The "" pair inside this literal is one quote character. This exact text has to equal the
        ' unescaped Salt option written into the XML, because the stored hash is only valid for
        ' that salt.
        Dim salt As String = "O2?O&JcoCc'h]9_pH.>1[kry>3,u1cncRpF7D][*0>.>:>:1,S""Sh4'RdGgNrog'"
        ' Hashes the UTF-8 bytes of the password followed directly by the salt, with no separator
        ' between them.
        Dim hash As Byte() = Security.Cryptography.SHA512.Create().ComputeHash(Encoding.UTF8.GetBytes(password & salt))
        ' BitConverter gives pairs such as "3F-A2-..." with dashes. Removing the dashes leaves 128
        ' uppercase hex characters for the 64-byte SHA-512 digest, which is the form written into
        ' the Pass option.
        Return BitConverter.ToString(hash).Replace("-", "")
    End Function

    ''' <summary>
    ''' Opens the bundled FileZilla manual PDF through its shell file association, using
    ''' current_path as it stands.
    ''' </summary>
    Private Sub LinkLabel_fzmanual_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_fzmanual.LinkClicked
        Dim target_file As String = current_path + "\manual\filezilla_manual.pdf"
        Process.Start(target_file)

    End Sub

    ''' <summary>
    ''' Opens the bundled device FTP settings PDF the same way, from the manual subfolder next to
    ''' the program.
    ''' </summary>
    Private Sub LinkLabel_mfpmanual_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_mfpmanual.LinkClicked
        Dim target_file As String = current_path + "\manual\mfp_ftp_setting.pdf"
        Process.Start(target_file)
    End Sub
End Class
