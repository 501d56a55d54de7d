Imports System.Net
Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub TheProgramShowsForm1WithTheFolderHostNameAndAddress()
        ' This class doesn't inherit StandInPcTest, so it closes the form itself in Finally.
        Dim form As Form1 = ShowMainForm()
        Try
            ' Trim drops the slashes at both ends of BaseDirectory, so EndsWith holds whether or
            ' not the label ends with a separator.
            Assert.EndsWith(AppDomain.CurrentDomain.BaseDirectory.Trim("/"c), form.label_pathinfo.Text)
            Assert.Equal(Dns.GetHostName(), form.TextBox_hostname.Text)
            Assert.Contains(form.TextBox_ipaddress.Text, Dns.GetHostAddresses(Dns.GetHostName()).Select(Function(a) a.ToString()))
        Finally
            form.Close()
        End Try
    End Sub
End Class
