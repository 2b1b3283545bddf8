' Stand-in for the Office core enumerations (Microsoft.Office.Core, office.dll), for running PelreVo
' without Office. Only the members that PelreVo names; the numbers are Office's.
Namespace Microsoft.Office.Core

    ''' <summary>
    ''' Office's MsoTriState also has msoCTrue (1), msoTriStateMixed (-2) and msoTriStateToggle
    ''' (-3), which this stub lacks.
    ''' </summary>
    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
    End Enum

    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
    End Enum

    Public Enum MsoHorizontalAnchor
        msoAnchorNone = 1
        msoAnchorCenter = 2
    End Enum

    Public Enum MsoVerticalAnchor
        msoAnchorTop = 1
        msoAnchorMiddle = 3
        msoAnchorBottom = 4
    End Enum

    Public Enum MsoAutoShapeType
        msoShapeRectangle = 1
    End Enum

    ''' <summary>What Shape.Type reports.</summary>
    Public Enum MsoShapeType
        msoAutoShape = 1
        msoChart = 3
        msoGroup = 6
        msoPicture = 13
        msoTextBox = 17
    End Enum

    Public Enum MsoAnimEffect
        msoAnimEffectBounce = 26
    End Enum

    Public Enum MsoAnimTriggerType
        msoAnimTriggerOnPageClick = 1
        msoAnimTriggerWithPrevious = 2
        msoAnimTriggerAfterPrevious = 3
    End Enum

    Public Enum MsoPictureCompress
        msoPictureCompressDocDefault = -1
        msoPictureCompressFalse = 0
        msoPictureCompressTrue = 1
    End Enum

    Public Enum MsoChartElementType
        msoElementPrimaryValueAxisNone = 352
    End Enum

    Public Enum XlChartType
        xl3DPie = -4102
        xlDoughnut = -4120
        xlPie = 5
        xlColumnClustered = 51
        xl3DColumnClustered = 54
        xlBarClustered = 57
        xl3DPieExploded = 70
        xlDoughnutExploded = 80
    End Enum

    Public Enum RibbonControlSize
        RibbonControlSizeRegular = 0
        RibbonControlSizeLarge = 1
    End Enum

End Namespace
