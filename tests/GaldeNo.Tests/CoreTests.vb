Public Class CoreTests
    Inherits ProgramTest

    <Fact>
    Public Sub FavouritesToggleWithinTheirOwnDivision()
        For Each item In {({"9101", "LIVE", "VOD"}), ({"9501", "VOD", "LIVE"})}
            Core.FavoriteAdd(item(0), item(1))
            Assert.True(Core.InFavorite(item(0), item(1)))
            Assert.False(Core.InFavorite(item(0), item(2)))
            Core.FavoriteDel(item(0), item(1))
            Assert.False(Core.InFavorite(item(0), item(1)))
        Next
    End Sub

    <Fact>
    Public Sub SoundSetsTheMixerLevel()
        Dim snd As New Sound
        snd.SetVolume(30)
        Assert.Equal("30", IO.File.ReadAllLines("/tmp/galdeno-mixer.txt")(0))
        snd.SetVolume(0)
        Assert.Equal("0", IO.File.ReadAllLines("/tmp/galdeno-mixer.txt")(0))
    End Sub
End Class
