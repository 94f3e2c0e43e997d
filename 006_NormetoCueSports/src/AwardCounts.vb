''' <summary>
''' Holds six independent integer counters that start at zero, with no logic linking them.
''' </summary>
Public Class AwardCounts
    Public Property GBoB As Integer = 0
    Public Property BnR As Integer = 0
    Public Property SO As Integer = 0
    Public Property OS As Integer = 0
    Public Property SoGB As Integer = 0
    Public Property GBE As Integer = 0
End Class
