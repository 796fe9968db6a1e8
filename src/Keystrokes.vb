Module Keystrokes

    ''' <summary>
    ''' Module-level flags visible program-wide; each starts False and holds its value until code
    ''' assigns it.
    ''' </summary>
    Public up_pressed As Boolean
    Public down_pressed As Boolean
    Public up_clicked As Boolean
    Public down_clicked As Boolean
    Public pressed_space As Boolean
    Public pressed_enter As Boolean
    Public pressed_esc As Boolean
    Public pressed_a As Boolean

End Module
