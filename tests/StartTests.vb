''' <summary>
''' Checks that before p.Start the cover picture shows and the game menu is disabled, and that
''' afterwards the cover and nondis_button are hidden and the game, view and help menus are enabled.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Cover_OK_hides_the_cover_and_enables_the_menus()
        Play.Run(Sub(p)
                     Assert.True(p.game.prcoverbox.Visible)
                     Assert.False(p.game.menu_game.Enabled)
                     p.Start()
                     Assert.False(p.game.prcoverbox.Visible)
                     Assert.False(p.game.nondis_button.Visible)
                     Assert.True(p.game.menu_game.Enabled)
                     Assert.True(p.game.menu_view.Enabled)
                     Assert.True(p.game.menu_help.Enabled)
                 End Sub)
    End Sub

End Class
