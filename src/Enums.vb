''' <summary>
''' Lists gradient directions and, as bit flags, which corners of a shape are curved.
''' </summary>
Public Enum LinearGradientMode
    Horizontal
    Vertical
    ForwardDiagonal
    BackwardDiagonal
    None
End Enum


''' <summary>
''' Implicit numbering 0 to 15 makes each name the sum of its corners: TopLeft 1, TopRight 2,
''' BottomLeft 4, BottomRight 8, All 15.
''' </summary>
<Flags>
Public Enum CornerCurveMode
    None
    TopLeft
    TopRight
    TopLeft_TopRight
    BottomLeft
    TopLeft_BottomLeft
    TopRight_BottomLeft
    TopLeft_TopRight_BottomLeft
    BottomRight
    BottomRight_TopLeft
    BottomRight_TopRight
    BottomRight_TopLeft_TopRight
    BottomRight_BottomLeft
    BottomRight_TopLeft_BottomLeft
    BottomRight_TopRight_BottomLeft
    All

End Enum
