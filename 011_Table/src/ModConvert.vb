Module ModConvert

    ''' <summary>
    ''' One inch is 0.0254 m, so 0.062 in becomes 0.0015748 m.
    ''' </summary>
    Public Const InToMeter As Double = 0.0254   'From English to SI conversion constant
    Public Const PI As Double = 3.14159265359
    ''' <summary>
    ''' Tolerance for matching thickness, radius (inches) and angle (degrees) against table rows.
    ''' </summary>
    Public Const gTol As Double = 0.0002

    Public Function ItoM(ByRef InchValue As Double) As Double
        '   Convert Inches to Meters
        ItoM = InchValue * InToMeter
    End Function

    Public Function MtoI(ByRef MeterValue As Double) As Double
        '   Convert Meters to Inches
        MtoI = MeterValue / InToMeter
    End Function

    Public Function DtoR(ByRef DegreeValue As Double) As Double
        '   Convert Degrees to Radians
        DtoR = PI * DegreeValue / 180.0
    End Function

    Public Function RtoD(ByRef RadianValue As Double) As Double
        '   Convert Radians to Degrees
        RtoD = 180.0 * RadianValue / PI
    End Function

End Module
