// Stand-in for FlexCell's enumerations (edges, line styles, alignments, cell types, masks, draw modes).
namespace FlexCell
{
    [System.Flags]
    public enum EdgeEnum
    {
        Left = 1, Top = 2, Right = 4, Bottom = 8, InsideVertical = 16, InsideHorizontal = 32, DiagonalUp = 64, DiagonalDown = 128,
        Outside = 15, Inside = 48, AllEdges = 63,
        // Other names the project's callers write for the same edges.
        Around = Outside, Outline = Outside, BottomEdge = Bottom, InsideEdges = Inside, edgeAll = AllEdges, edgeBottom = Bottom,
        flexEdgeAll = AllEdges, flexEdgeBL = Bottom | Left, flexEdgeBR = Bottom | Right, flexEdgeBoth = Left | Right, flexEdgeBottom = Bottom,
        flexEdgeLeft = Left, flexEdgeOutside = Outside, flexEdgeRight = Right, flexEdgeTop = Top, geBottom = Bottom, geInsideHorizontal = InsideHorizontal,
        geInsideVertical = InsideVertical, geLeft = Left, geRight = Right, geTop = Top, xlAllBorders = AllEdges, xlInsideVert = InsideVertical,
        xlLeft = Left, xlRight = Right
    }

    public enum LineStyleEnum
    {
        None = 0, Thin = 1, Thick = 2, Dot = 3, Dash = 4, Double = 5,
        // Other names the project's callers write for the same styles.
        No_line = None, Single = Thin, ThinSolid = Thin, Thin_solid_line = Thin, MediumSolid = Thick, flexLineDouble = Double,
        flexLineNone = None, flexLineThin = Thin, flexThickPaleBlue = Thick, flexThin = Thin, xlContinuous = Thin, xlMedium = Thick, xlNone = None
    }

    public enum AlignmentEnum
    {
        GeneralTop, GeneralCenter, GeneralBottom, LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom,
        // Other names the project's callers write for the same alignments.
        AlignCenterCenter = CenterCenter, Center = CenterCenter, CenterGeneral = CenterCenter, CenterMiddle = CenterCenter, GeneralAligned = GeneralCenter,
        GeneralCentered = GeneralCenter, GeneralVC = GeneralCenter, LeftMiddle = LeftCenter, MiddleCenter = CenterCenter, MiddleLeft = LeftCenter,
        RightMiddle = RightCenter, TopLeft = LeftTop, flexAlignLeftCenter = LeftCenter, geLeftVCenter = LeftCenter
    }

    public enum CellTypeEnum
    {
        TextBox, ComboBox, CheckBox, Calendar, Button, Numeric,
        // Other names the project's callers write.
        Undefined = TextBox, EntryField = TextBox, Date = Calendar, ListEditBox = ComboBox
    }

    public enum MaskEnum
    {
        None, Numeric, Integer, Upper,
        // Other names the project's callers write.
        Decimal = Numeric, Float = Numeric, PositiveInteger = Integer, UpperAll = Upper, flexMaskAllUpper = Upper, flexMaskInteger = Integer
    }

    public enum DrawModeEnum
    {
        Normal, OwnerDraw,
        // Other names the project's callers write.
        Continuous = Normal, DrawAll = Normal, Flat = Normal, GDIPlus = Normal, Optimized = Normal, flexDrawThemed = Normal, flexOwnerDrawFixedText = OwnerDraw
    }

    public enum MoveToEnum { None, NextRow, NextCol, Bottom = NextRow, Right = NextCol, Across = NextCol, East = NextCol, flexMoveToRight = NextCol }
    public enum ResizeEnum { None, Columns, Rows, Both, Disabled = None, NotAllowed = None, flexResizeBoth = Both, resizeRowsColumns = Both }
    public enum BorderStyleEnum { None, FixedSingle, Fixed3D }
    public enum SortEnum { Ascending, Descending }
}
