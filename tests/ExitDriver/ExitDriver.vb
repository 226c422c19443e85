' For ExitTests: a player's game that ends with Game > Exit. Exit ends the process it runs in,
' so it runs in a process of its own.
Module ExitDriver
    Sub Main()
        Dim game As New PuertoRico.Form1()
        game.Show()
        game.nondis_button.PerformClick()
        game.dialog_box_OK_timer = 1
        game.menu_game_new.PerformClick()
        game.menu_game_exit.PerformClick()
    End Sub
End Module
