' Stand-in for Microsoft Excel's interop types: the enum values that the program uses, with Excel's numbers.
Namespace Microsoft.Office.Interop.Excel
    Public Enum XlPattern
        xlPatternGray25 = -4124
        xlPatternNone = -4142
    End Enum

    Public Enum XlLineStyle
        xlDash = -4115
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
    End Enum

    Public Enum XlBordersIndex
        xlEdgeLeft = 7
    End Enum

    Public Enum XlHAlign
        xlHAlignCenter = -4108
    End Enum
End Namespace

Namespace Microsoft.Office.Core
    ''' <summary>
    ''' Unlike Office's enum, this one lacks msoLineSquareDot (2), msoLineDash (4) and
    ''' msoLineDashDotDot (6).
    ''' </summary>
    Public Enum MsoLineDashStyle
        msoLineSolid = 1
        msoLineRoundDot = 3
        msoLineDashDot = 5
        msoLineLongDash = 7
        msoLineLongDashDot = 8
        msoLineLongDashDotDot = 9
        msoLineSysDash = 10
    End Enum

    Public Enum MsoArrowheadStyle
        msoArrowheadOval = 6
    End Enum

    Public Enum MsoShapeType
        msoLine = 9
    End Enum
End Namespace
