' Drives Form1 through its controls and global hotkeys, then checks the resulting texts, slider
' values, saved settings and dialogs. FormTests run with the game process started and the form
' shown by the base constructor. NoGameTests pass False so neither happens, and each test shows
' the form itself. Hotkeys go through Press and sliders through Slide, and WithDialogs answers
' modal dialogs in order and returns them for the tests to index.
Imports System.Windows.Forms
Imports Xunit

''' <summary>Start, the sliders, the hotkeys, rebinding and the instructions.</summary>
Public Class FormTests
    Inherits SkylineTest

    <Fact>
    Public Sub StartShowsBaseAddressAndSavedHotkeys()
        ' TextBox2 must show the same base address the base class parsed from the game's first
        ' output line.
        Assert.Equal(GameBase, Main.TextBox2.Text)
        Assert.Equal({"NumPad5", "NumPad8", "NumPad2", "NumPad7", "NumPad1", "NumPad9", "NumPad3", "NumPad4", "NumPad6"},
                     {Main.Button2.Text, Main.Height_up.Text, Main.Height_Down.Text, Main.fov_1p_in.Text, Main.fov_1p_out.Text,
                      Main.fov_3p_in.Text, Main.fov_3p_out.Text, Main.FOV_1p_on_off.Text, Main.FOV_3p_on_off.Text})
        Assert.NotNull(Main.BackgroundImage)
    End Sub

    <Fact>
    Public Sub SavedSettingsKeepTheBackgroundChoice()
        ' Saving and then reloading checks that the value survives a round trip through the
        ' settings store, not just in memory.
        Skyline.My.Settings.Save()
        Skyline.My.Settings.Reload()
        Assert.Equal("1", Skyline.My.Settings.blooper)
    End Sub

    <Fact>
    Public Sub SlidersSetRadiansAndDegrees()
        Slide(Main.HScrollBar2, 150)
        Slide(Main.HScrollBar1, 100)
        Slide(Main.HScrollBar3, 4)
        ' Slider values are hundredths of a radian: 150 gives 1.5 rad, shown as 86 degrees (85.9
        ' rounded), and 100 gives 1 rad, shown as 57 degrees. HScrollBar3's value is shown
        ' unchanged.
        Assert.Equal({"1.5", "86", "1", "57", "4"}, {Main.Radian_1p.Text, Main.Degrees_1p.Text, Main.Label7.Text, Main.Label6.Text, Main.Label15.Text})
    End Sub

    <Fact>
    Public Sub HeightHotkeysStepWithinTheSlidersReach()
        ' One step up from the start value reaches 2, and the next two presses check that the
        ' slider stays put at its ends, 5 and 0.
        Press("KP_8")
        Assert.Equal(2, Main.HScrollBar3.Value)
        Assert.Equal("2", Main.Label15.Text)
        Main.HScrollBar3.Value = 5
        Press("KP_8")
        Assert.Equal(5, Main.HScrollBar3.Value)
        Main.HScrollBar3.Value = 0
        Press("KP_2")
        Assert.Equal(0, Main.HScrollBar3.Value)
    End Sub

    <Fact>
    Public Sub FovHotkeysMoveTheirSliders()
        Press("KP_7")
        Press("KP_9")
        ' Each press moves its own slider, and degrees are rounded: 1.23 rad shows as 70 and 1.21
        ' rad as 69.
        Assert.Equal({"1.23", "70", "1.21", "69"}, {Main.Radian_1p.Text, Main.Degrees_1p.Text, Main.Label7.Text, Main.Label6.Text})
    End Sub

    <Fact>
    Public Sub RebindTakesTheKeyPressedInKeysDialog()
        Try
            Dim seen = WithDialogs(Sub() Main.Height_up.PerformClick(),
                                   Sub(d)
                                       ' Raising OnKeyDown is how the dialog sees the key, and it
                                       ' writes NumPad0's code, 96, into Form1.byte_key before OK
                                       ' is clicked.
                                       Raise(d, "OnKeyDown", New KeyEventArgs(Keys.NumPad0))
                                       CType(d, Skyline.Keys_dialog).OK_Button.PerformClick()
                                   End Sub)
            Assert.Equal("Set Hotkey for: Height up", seen(0).Text)
            Assert.Equal("NumPad0", Main.Height_up.Text)
            Assert.Equal(96, CInt(Skyline.My.Settings.key_height_up))
            ' Once the binding is stored, byte_key is expected back at none, so a later rebind
            ' with no keypress is still caught.
            Assert.Equal("none", Main.byte_key.Text)
        Finally
            ' Reload drops the unsaved new binding so later tests start from the saved hotkeys.
            Skyline.My.Settings.Reload()
        End Try
    End Sub

    <Fact>
    Public Sub RebindWithNoKeyWarnsAndKeepsTheHotkey()
        ' OK with no keypress leaves byte_key at none, so a second dialog, the warning, opens and
        ' is closed.
        Dim seen = WithDialogs(Sub() Main.Button2.PerformClick(),
                               Sub(d) CType(d, Skyline.Keys_dialog).OK_Button.PerformClick(),
                               Sub(warning) warning.Close())
        Assert.Equal("Warning!", seen(1).Text)
        Assert.Equal("NumPad5", Main.Button2.Text)
        Assert.Equal(101, CInt(Skyline.My.Settings.key_3p))
    End Sub

    <Fact>
    Public Sub Label1OpensTheInstructions()
        ' A Label has no PerformClick, so its protected OnClick is raised instead.
        Dim seen = WithDialogs(Sub() Raise(Main.Label1, "OnClick", EventArgs.Empty), Sub(d) d.Close())
        Assert.IsType(Of Skyline.Dialog1)(seen(0))
    End Sub
End Class

''' <summary>Start with no game running.</summary>
Public Class NoGameTests
    Inherits SkylineTest

    Public Sub New()
        ' False skips starting the game and showing Form1, so each test below decides when both
        ' happen.
        MyBase.New(False)
    End Sub

    <Fact>
    Public Sub StartWithoutGameSaysNotRunningAndStopsTheWorkers()
        Dim form As Skyline.Form1 = Skyline.My.Forms.Form1
        For Each worker As Timer In {form.Third_check, form.Fov_1p_check, form.Fov_3p_check}
            worker.Interval = 60000 ' on, but not ticking while the message shows
            worker.Enabled = True
        Next
        ' With no game running, showing the form opens an error dialog, leaves the base address
        ' empty and switches off all three timers.
        Dim seen = WithDialogs(Sub() form.Show(), Sub(d) d.Close())
        Assert.Equal("Error!", seen(0).Text)
        Assert.Equal("", form.TextBox2.Text)
        Assert.False(form.Third_check.Enabled Or form.Fov_1p_check.Enabled Or form.Fov_3p_check.Enabled)
    End Sub

    <Fact>
    Public Sub FovWorkersSayNotRunningUntilTheGameStartsThenFindIt()
        WithDialogs(Sub() Main.Show(), Sub(d) d.Close())
        Main.Fov_1p_check.Interval = 60000 ' ticked here by hand
        Main.Fov_3p_check.Interval = 60000
        ' KP_4 and KP_6 switch on the two FOV timers while there is still no game to find.
        Press("KP_4")
        Press("KP_6")
        For Each worker As Timer In {Main.Fov_1p_check, Main.Fov_3p_check}
            Dim seen = WithDialogs(Sub() Tick(worker), Sub(d) d.Close())
            Assert.Equal("Error!", seen(0).Text)
            Assert.False(worker.Enabled)
        Next
        ' Once the game runs, a fresh KP_4 re-enables the first-person timer, and its ticks find
        ' the base address and then write the slider value.
        StartGame()
        Press("KP_4")
        Tick(Main.Fov_1p_check)
        Assert.Equal(GameBase, Main.TextBox2.Text)
        Slide(Main.HScrollBar2, 150)
        Tick(Main.Fov_1p_check)
        Assert.True(GameWrote("fov_1p 1.5"))
    End Sub
End Class
