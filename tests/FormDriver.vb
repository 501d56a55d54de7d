Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports TheProgram = WindowsApplication1.My.MyApplication

' The current folder is process-wide: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives Form1 as a user would: the program's own start, clicks, and message boxes read and closed.
Friend Module FormDriver
    Friend Function ShowMainForm() As Form1
        Dim app As New TheProgram()
        GetType(TheProgram).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Dim form As Form1 = GetType(TheProgram).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app)
        form.Show()
        Return form
    End Function

    ' Does the click, closing each message box it shows (a timer ticks inside the modal loop); returns their texts.
    Friend Function ClickThroughMessages(click As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim closed As New HashSet(Of Form)
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       If text IsNot Nothing AndAlso closed.Add(box) Then
                                           texts.Add(text.GetValue(box))
                                           box.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            click()
        Finally
            timer.Dispose()
        End Try
        Return texts
    End Function
End Module

' A test that starts the program from a new folder, which LayOut makes a PC with FileZilla Server (stubs/).
Public MustInherit Class StandInPcTest
    Implements IDisposable

    Protected Const Folder64 As String = "C:\Program Files (x86)\FileZilla Server\"
    Protected Const Folder32 As String = "C:\Program Files\FileZilla Server\"
    Protected ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Friend ReadOnly form As Form1

    Protected Sub New()
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        form = ShowMainForm()
    End Sub

    Protected Sub LayOut(Optional bits As String = "64")
        Dim script As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "stubs", "filezilla-server-pc.sh")
        Process.Start(New ProcessStartInfo(script, """" & folder & """ " & bits) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(folder, True)
        For Each underRoot As String In {"/Program Files (x86)", "/Program Files"}
            If Directory.Exists(underRoot) Then Directory.Delete(underRoot, True)
        Next
    End Sub
End Class
