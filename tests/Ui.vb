''' <summary>
''' Drives the program's windows from a test: pumps messages, closes each message box (keeping its
''' text) and hands every other modal window to Answer, which cancels it when unset.
''' </summary>
Module Ui
    Public Messages As New List(Of String)
    Public Answer As Action(Of Form)
    Private Answering As Boolean
    ReadOnly Property Forms As Global.HGM501.My.MyProject.MyForms
        Get
            Return Global.HGM501.My.MyProject.Forms
        End Get
    End Property
    Private WithEvents Closer As New System.Windows.Forms.Timer With {.Interval = 50, .Enabled = True}

    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        For Each Window In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible And f.Modal).ToList()
            If Window.GetType().Name = "MessageBoxForm" Then
                Messages.Add(Window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Window))
                Window.DialogResult = DialogResult.OK
            ElseIf Answer Is Nothing Then
                Window.DialogResult = DialogResult.Cancel
            ElseIf Not Answering Then
                ' Run outside this tick, so that the timer can close a message box that the answer opens.
                Answering = True
                Window.BeginInvoke(Sub()
                                       Answer(Window)
                                       Answering = False
                                   End Sub)
            End If
        Next
    End Sub

    ''' <summary>Types the password into InPW and presses OK.</summary>
    Function Password(ByVal Text As String) As Action(Of Form)
        Return Sub(Window)
                   CType(Window, InPW).TxtPassword.Text = Text
                   CType(Window, InPW).BtnOK.PerformClick()
               End Sub
    End Function

    Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 10) As Boolean
        Dim Deadline = Now.AddSeconds(Seconds)
        While Not Condition() And Now < Deadline
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return Condition()
    End Function

    ''' <summary>
    ''' Starts the program from FrmMain's Load with the stand-in's port saved, or once started, has
    ''' it choose that port again; the poll timer is stopped so that the test runs each step.
    ''' </summary>
    Sub StartOn(ByVal Port As String)
        Messages.Clear()
        Answer = Nothing
        Global.HGM501.My.MySettings.Default.ComPort = Port
        Global.HGM501.My.MySettings.Default.ModAddr = 1
        Global.HGM501.My.MySettings.Default.Language = Language.简体中文
        ComPort = Port
        If Forms.FrmMain.Visible Then Forms.FrmMain.ComCheck() Else Forms.FrmMain.Show()
        Forms.FrmMain.TmrWork.Enabled = False
        ModAddr = 1
    End Sub

    ''' <summary>Opens a screen the way the tree view does.</summary>
    Sub OpenScreen(ByVal Node As String)
        With Forms.FrmMain.TreeView1
            .SelectedNode = Nothing
            .SelectedNode = .Nodes(Node)
        End With
    End Sub
End Module

''' <summary>
''' Runs the module stand-in on a pseudo-terminal pair whose program end is Port, with the starting
''' values below, and collects what it prints.
''' </summary>
Public Class StandIn
    Implements IDisposable
    Public Const Port As String = "/dev/ttyUSB9"
    Const ModuleEnd As String = "/tmp/hgm501-test-module"
    Public Const Values As String = "0=230 1=1500 2=5000 3=1250 4=1234 5=65531 6=70 7=120 8=101 9=300 10=250 11=1 0x1000=230 0x1001=20 0x1002=50 " &
        "0x1003=64 0x1004=100 0x1006=2 0x1007=2 0x1008=3 0x1009=1000 0x100F=65533 0x1010=7 0x1012=15 0x1013=20 0x1014=95 0x1015=1 0x1017=123 0x1018=45 coils=5"
    Public ReadOnly Log As New List(Of String)
    Private ReadOnly Link, Device As Process

    Public Sub New()
        IO.File.Delete(Port)
        IO.File.Delete(ModuleEnd)
        Link = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & Port & " pty,raw,echo=0,link=" & ModuleEnd) With {.UseShellExecute = False})
        Ui.WaitFor(Function() IO.File.Exists(Port) And IO.File.Exists(ModuleEnd))
        Device = Process.Start(New ProcessStartInfo("mono", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ModuleStandIn.exe") & " " & ModuleEnd & " " & Values) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler Device.OutputDataReceived, Sub(sender, e)
                                                  SyncLock Log
                                                      If e.Data IsNot Nothing Then Log.Add(e.Data)
                                                  End SyncLock
                                              End Sub
        Device.BeginOutputReadLine()
        Ui.WaitFor(Function() Written("module at"))
    End Sub

    ''' <summary>Whether the stand-in printed a line that starts so.</summary>
    Function Written(ByVal Start As String) As Boolean
        SyncLock Log
            Return Log.Any(Function(Line) Line.StartsWith(Start))
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If COM.IsOpen Then COM.Close()
        Device.Kill()
        Link.Kill()
        Device.WaitForExit()
        Link.WaitForExit()
        IO.File.Delete(Port)
        IO.File.Delete(ModuleEnd)
    End Sub
End Class
