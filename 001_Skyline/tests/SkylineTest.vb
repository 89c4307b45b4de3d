Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Each test gets its own stand-in game (stubs/halo2) and Skyline's Form1 default instance,
''' shown as the program shows it. Hotkeys are pressed through the X server with xdotool, which
''' the user32 stand-in reads, and the timers tick through their own Tick events.
''' </summary>
Public MustInherit Class SkylineTest
    Implements IDisposable

    Private game As Process
    Private ReadOnly lines As New List(Of String)
    Protected ReadOnly Main As Skyline.Form1 = Skyline.My.Forms.Form1
    Protected GameBase As String

    Protected Sub New(Optional ByVal withGame As Boolean = True)
        If Not withGame Then Return
        StartGame()
        Main.Show()
    End Sub

    ''' <summary>Starts the stand-in game and takes its base address from the line it prints first.</summary>
    Protected Sub StartGame()
        Dim stub As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "halo2")
        game = New Process()
        game.StartInfo = New ProcessStartInfo(Path.GetFullPath(stub)) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        AddHandler game.OutputDataReceived, Sub(sender, e)
                                                If e.Data IsNot Nothing Then SyncLock lines : lines.Add(e.Data) : End SyncLock
                                            End Sub
        game.Start()
        game.BeginOutputReadLine()
        Assert.True(GameWrote("fov_1p"), "the stand-in game did not start")
        GameBase = lines(0).Split(","c)(1).Replace("base", "").Trim()
        SyncLock lines : lines.Clear() : End SyncLock
    End Sub

    ''' <summary>Writes name over the start of the game's map name, as moving to another map does.</summary>
    Protected Sub SetMapName(ByVal name As String)
        Dim bytes As Byte() = System.Text.Encoding.Unicode.GetBytes(name)
        Dim handle As Integer = Skyline.Form1.OpenProcess(0, 0, game.Id)
        For i As Integer = 0 To bytes.Length - 4 Step 4
            Skyline.Form1.WriteProcessMemory(handle, CInt(GameBase) + 9925484 + i, BitConverter.ToInt32(bytes, i), 4, 0)
        Next
    End Sub

    ''' <summary>
    ''' Waits for a line the stand-in game prints that starts with text, and takes it. Values that
    ''' change between two of the game's checks are printed in the game's order, not the writes'.
    ''' </summary>
    Protected Function GameWrote(ByVal text As String) As Boolean
        Dim until As DateTime = DateTime.Now.AddSeconds(3)
        Do
            SyncLock lines
                For i As Integer = 0 To lines.Count - 1
                    If lines(i).StartsWith(text) Then
                        lines.RemoveAt(i)
                        Return True
                    End If
                Next
            End SyncLock
            Threading.Thread.Sleep(20)
        Loop While DateTime.Now < until
        Return False
    End Function

    ''' <summary>Calls a control's protected On... method, which raises the event as a user would.</summary>
    Protected Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {args.GetType()}, Nothing).Invoke(target, New Object() {args})
    End Sub

    ''' <summary>Moves a scroll bar to value and raises its Scroll event, as dragging its thumb does.</summary>
    Protected Shared Sub Slide(ByVal bar As ScrollBar, ByVal value As Integer)
        bar.Value = value
        Raise(bar, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, value))
    End Sub

    Protected Shared Sub Tick(ByVal timer As Timer)
        Raise(timer, "OnTick", EventArgs.Empty)
    End Sub

    ''' <summary>Holds an X key down while Timer1 ticks (once unless told), then lets it go and ticks once more.</summary>
    Protected Sub Press(ByVal key As String, Optional ByVal ticks As Integer = 1)
        Process.Start("xdotool", "keydown " & key).WaitForExit()
        Try
            For i As Integer = 1 To ticks
                Tick(Main.Timer1)
            Next
        Finally
            Process.Start("xdotool", "keyup " & key).WaitForExit()
        End Try
        Tick(Main.Timer1)
    End Sub

    ''' <summary>
    ''' Runs action, which opens modal dialogs one after another, and hands each dialog in turn to
    ''' the next of respond. Returns the dialogs seen.
    ''' </summary>
    Protected Shared Function WithDialogs(ByVal action As Action, ByVal ParamArray respond As Action(Of Form)()) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  For Each f As Form In Application.OpenForms
                                      If f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f) AndAlso seen.Count < respond.Length Then
                                          seen.Add(f)
                                          respond(seen.Count - 1)(f)
                                          Exit For
                                      End If
                                  Next
                              End Sub
        poll.Start()
        action()
        poll.Dispose()
        Return seen
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Skyline.My.Forms.Form1 = Nothing
        Skyline.My.Forms.Keys_dialog = Nothing
        Skyline.My.Forms.Dialog1 = Nothing
        If game IsNot Nothing Then
            game.Kill()
            game.WaitForExit()
        End If
    End Sub
End Class
