' The day counts jnDates.vb works with.
Partial Module jnDates
    Private Const ONE_DAY As Integer = 1
    Private Const MINUS_ONE As Integer = -1
    Private Const SEVEN_DAYS As Integer = 7
    Private Const [ON] As Integer = 1
    Private Const OFF As Integer = 0
End Module
