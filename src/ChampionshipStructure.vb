Option Strict On
Option Explicit On 

''' <summary>
''' Pairs a ranking name with the number of the fighter who holds that rank.
''' </summary>
Public Structure ChampionshipStructure
    Public Name As String       'Ranking Name (Arithmetic/Average/Weight Class)
    Public Fighter As Integer   'Fighter Number (0 if no fighter in rank)
End Structure
