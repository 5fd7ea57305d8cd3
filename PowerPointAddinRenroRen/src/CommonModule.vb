''' <summary>
''' アドイン共通の列挙型.
''' </summary>
Public Module CommonModule

    ''' <summary>
    ''' スケッチの種類. The values are the positions in frmImageFilterSimilarColor's cbxSketchKind list.
    ''' </summary>
    Public Enum ENUM_SKETCH_KIND
        ScetchKindGeneless = 0
        ScetchKindFinaVeryHigh = 1
        ScetchKindFinaHigh = 2
        ScetchKindFinaNomal = 3
        ScetchKindFinaLow = 4
        ScetchKindMangaVeryHigh = 5
        ScetchKindMangaHigh = 6
        ScetchKindMangaMedium = 7
        ScetchKindMangaLow = 8
        ScetchKindCartoonVeryHigh = 9
        ScetchKindCartoonHigh = 10
        ScetchKindCartoonMedium = 11
        ScetchKindCartoonLow = 12
        ScetchKindCaricatureVeryHigh = 13
        ScetchKindCaricatureHigh = 14
        ScetchKindCaricatureMedium = 15
        ScetchKindCaricatureLow = 16
        ScetchKindOil = 17
        ScetchKindCrayon = 18
        ScetchKindColorPencil = 19
        ScetchKindDoodle = 20
        ScetchKindLineArt = 21
    End Enum

    ''' <summary>
    ''' 選択図形数 (cShapeUtil.isSelectedShapeOver / isSelectedShapeOnly の nShapes).
    ''' </summary>
    Public Enum ENUM_ShapeCount
        isOne = 1
    End Enum

End Module
