Imports Xunit

''' <summary>The game jobs, read back from what the stand-in game prints of its memory.</summary>
Public Class GameTests
    Inherits SkylineTest

    <Fact>
    Public Sub ThirdPersonWritesHeightAndViewAndOffRestoresFirstPerson()
        Press("KP_5", 2) ' held over two ticks, it still switches on only once
        Assert.True(Main.Third_check.Enabled)
        Tick(Main.Third_check)
        Assert.True(GameWrote("height 1"))
        Assert.True(GameWrote("view -4.83184e+10"))
        Press("KP_8")
        Tick(Main.Third_check)
        Assert.True(GameWrote("height 2"))
        Press("KP_5")
        Assert.False(Main.Third_check.Enabled)
        Assert.True(GameWrote("view -4.59596e+14"))
    End Sub

    <Fact>
    Public Sub FirstPersonFovWritesThroughMapNameAndPointerAndOffRestoresDefault()
        Press("KP_4")
        Slide(Main.HScrollBar2, 150)
        Tick(Main.Fov_1p_check)
        Assert.Equal("Lock", Main.Box_Map_Name.Text)
        Assert.True(GameWrote("fov_1p 1.5"))
        Tick(Main.Fov_1p_check)
        Press("KP_4")
        Assert.False(Main.Fov_1p_check.Enabled)
        Assert.True(GameWrote("fov_1p 1.22173"))
        ' On a map Skyline does not list, nothing is written through the last map's slot.
        SetMapName("Menu")
        Press("KP_4")
        Slide(Main.HScrollBar2, 160)
        Tick(Main.Fov_1p_check)
        Assert.False(GameWrote("fov_1p"))
    End Sub

    <Fact>
    Public Sub ThirdPersonFovWritesTheFixedAddressAndOffRestoresDefault()
        Press("KP_6")
        Slide(Main.HScrollBar1, 150)
        Tick(Main.Fov_3p_check)
        Assert.True(GameWrote("fov_3p 1.5"))
        Tick(Main.Fov_3p_check)
        Press("KP_6")
        Assert.False(Main.Fov_3p_check.Enabled)
        Assert.True(GameWrote("fov_3p 1.22173"))
    End Sub
End Class
