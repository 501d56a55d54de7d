Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports Xunit

Public Class FtpSetupTests
    Inherits StandInPcTest

    <Fact>
    Public Sub SetupWritesUserPortAndFolderIntoFileZillaServerAndTellsTheAddress()
        LayOut()
        ' The current configuration text is kept so that the .xml.old backup can be compared to it
        ' after setup.
        Dim before As String = File.ReadAllText(Folder64 & "FileZilla Server.xml")
        form.textbox_id.Text = "scanner"
        form.combobox_port.Text = "2121"
        ' With this drive choice the test expects the scan folder on d:, while the 32-bit test
        ' below leaves the choice alone and expects c:.
        form.radiobutton_ftp_d.Checked = True

        Dim messages = ClickThroughMessages(AddressOf form.button_ftpsetup.PerformClick)

        Dim config As XDocument = XDocument.Load(Folder64 & "FileZilla Server.xml")
        Assert.Equal("scanner", config...<User>.@Name)
        Assert.Equal("d:\scan", config...<Permission>.@Dir)
        Assert.Equal("2121", config...<Item>.Single(Function(item) item.@name = "Serverports").Value)
        Assert.Equal(before, File.ReadAllText(Folder64 & "FileZilla Server.xml.old"))
        Assert.False(File.Exists("C:\Users\Public\Desktop\FileZilla Server Interface.lnk"))
        Assert.True(Directory.Exists("d:\scan"))
        Assert.Contains("|LPort=2121|", File.ReadAllText(Folder64 & "FileZilla Server.reg"))
        Assert.Equal(1, messages.Count)
        Assert.Contains(form.TextBox_ipaddress.Text, messages(0))
        Assert.Contains(form.TextBox_hostname.Text, messages(0))
        ' The password shows up only in the message, as the token right after the fixed phrase
        ' before it, so the regex recovers it from there.
        Dim password As String = Regex.Match(messages(0), "FTP 비밀번호는 (\S+) 입니다").Groups(1).Value
        Dim salted As Byte() = Encoding.UTF8.GetBytes(password & config...<Option>.Single(Function(o) o.@Name = "Salt").Value)
        Assert.NotEmpty(password)
        ' The stored Pass must be the SHA-512 of the UTF-8 bytes of password plus Salt, written as
        ' hex without dashes; for example, bytes AB 01 become "AB-01" and then "AB01".
        Assert.Equal(BitConverter.ToString(SHA512.Create().ComputeHash(salted)).Replace("-", ""), config...<Option>.Single(Function(o) o.@Name = "Pass").Value)
        Assert.True(form.button_ftpreg.Enabled)
    End Sub

    <Fact>
    Public Sub AnOlderBackupIsReportedAndReplaced()
        LayOut()
        ' A backup that is already there must be reported in the first message and then
        ' overwritten with the current configuration.
        File.WriteAllText(Folder64 & "FileZilla Server.xml.old", "older")
        Dim before As String = File.ReadAllText(Folder64 & "FileZilla Server.xml")

        Dim messages = ClickThroughMessages(AddressOf form.button_ftpsetup.PerformClick)

        Assert.StartsWith("기존 백업 파일이 발견되었습니다.", messages(0))
        Assert.Equal(before, File.ReadAllText(Folder64 & "FileZilla Server.xml.old"))
    End Sub

    <Fact>
    Public Sub WithOnlyThe32BitFolderItReportsTheMissingOneAndWritesThere()
        LayOut("32")

        Dim messages = ClickThroughMessages(AddressOf form.button_ftpsetup.PerformClick)

        Assert.StartsWith("64bit Windows용 FileZilla Server를 찾을 수 없습니다.", messages(0))
        ' Only the 32-bit folder exists, so setup writes there with the default drive c: and the
        ' default port 21.
        Assert.Equal("c:\scan", XDocument.Load(Folder32 & "FileZilla Server.xml")...<Permission>.@Dir)
        Assert.NotEmpty(XDocument.Load(Folder32 & "FileZilla Server.xml")...<Option>.Single(Function(o) o.@Name = "Pass").Value)
        Assert.True(Directory.Exists("c:\scan"))
        Assert.Contains("|LPort=21|", File.ReadAllText(Folder32 & "FileZilla Server.reg"))
        Assert.False(File.Exists(Folder64 & "FileZilla Server.xml"))
        Assert.True(form.button_ftpreg.Enabled)
    End Sub

    <Fact>
    Public Sub WithoutFileZillaServerItShowsTheErrorAndWritesNothing()
        ' With no LayOut, no FileZilla Server folder exists, so the error comes as the second
        ' message and nothing appears in the test folder.
        Dim messages = ClickThroughMessages(AddressOf form.button_ftpsetup.PerformClick)

        Assert.Equal(2, messages.Count)
        Assert.StartsWith("설치된 FileZilla Server를 확인할 수 없습니다.", messages(1))
        Assert.Empty(Directory.GetFileSystemEntries(folder))
        Assert.False(form.button_ftpreg.Enabled)
    End Sub
End Class
