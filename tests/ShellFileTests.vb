Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Mono opens no document here: a file that the shell is handed and that is found but not runnable ends in
' Win32Exception 5 ("Access denied"); a missing or misplaced one in 2.
Public Class ShellFileTests
    Inherits StandInPcTest

    <Fact>
    Public Sub InstallStartsTheSilentSetupScript()
        LayOut()
        Assert.Null(Record.Exception(AddressOf form.button_filezilla_install.PerformClick))
    End Sub

    <Theory>
    <InlineData("LinkLabel_fzmanual")>
    <InlineData("LinkLabel_mfpmanual")>
    Public Sub EachHelpLinkHandsItsManualToTheShell(name As String)
        LayOut()
        Dim link As LinkLabel = form.Controls.Find(name, True).Single()
        Dim onLinkClicked As MethodInfo = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)

        Dim clicked = Assert.Throws(Of TargetInvocationException)(Function() onLinkClicked.Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))}))

        Assert.Equal(5, DirectCast(clicked.InnerException, Win32Exception).NativeErrorCode)
    End Sub

    <Theory>
    <InlineData("64")>
    <InlineData("32")>
    Public Sub PortAllowHandsTheRegistryFileTheSetupWroteToTheShell(bits As String)
        LayOut(bits)
        ClickThroughMessages(AddressOf form.button_ftpsetup.PerformClick)

        Dim opened = Assert.Throws(Of Win32Exception)(AddressOf form.button_ftpreg.PerformClick)

        Assert.Equal(5, opened.NativeErrorCode)
    End Sub
End Class
