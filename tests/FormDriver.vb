Imports System.Reflection
Imports System.Windows.Forms
Imports TheProgram = WindowsApplication1.My.MyApplication

' Drives Form1 as a user would: the program's own start, clicks, and message boxes read and closed.
Friend Module FormDriver
    Friend Function ShowMainForm() As Form1
        Dim app As New TheProgram()
        GetType(TheProgram).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Dim form As Form1 = GetType(TheProgram).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app)
        form.Show()
        Return form
    End Function
End Module
