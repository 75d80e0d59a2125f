''' <summary>
''' Named needle colors and two needle styles for a gauge, each pinned to an explicit integer value.
''' </summary>
Public Enum AGaugeNeedleColor
    Gray = 0
    Red = 1
    Green = 2
    Blue = 3
    Yellow = 4
    Violet = 5
    Magenta = 6
End Enum

Public Enum NeedleType
    Advance = 0
    Simple = 1
End Enum
