' Stand-in for the outside FlexCell grid control, which can't be had. Written from the program's
' calls: the enums with every value name the parts use. Names that differ only by case are one
' name in VB; other names for the same meaning share a value.

Public Enum CellTypeEnum
    TextBox = 0
    Text = 0
    editbox = 0
    ComboBox = 1
    CheckBox = 2
    Calendar = 3
    [Date] = 3
    DateTime = 3
    DateTimePicker = 3
    Number = 4
End Enum

' Any value but None makes the cell take numbers only, with Column.DecimalLength places.
Public Enum MaskEnum
    None = 0
    Numeric = 1
    [Decimal] = 1
    decimalnumeric = 1
    DoubleMask = 1
End Enum

Public Enum AlignmentEnum
    LeftMiddle = 0
    CenterCenter = 1
    CenterStack = 2
End Enum

Public Enum BorderStyleEnum
    None = 0
    FixedSingle = 1
    [Single] = 1
    CoolFlat = 1
    flexBorderFlat = 1
    Fixed3D = 2
    FlexFrame3D = 2
End Enum

Public Enum FixedRowColStyleEnum
    [Default] = 0
    UseDefault = 0
    Flat = 1
    None = 1
    flexStyleUnicols = 1
    ThreeD = 2
    Color = 3
    UserCustom = 3
    Excel2003 = 4
    OutlookStyle = 5
End Enum

Public Enum ScrollBarsEnum
    Vertical = 2
    Both = 3
    flexScrollBoth = 3
End Enum

' Any value but None lets a click on the column's header sort the rows when AllowUserSort is set.
Public Enum SortIndicatorEnum
    None = 0
    Empty = 1
    SortAscending = 2
    SortStringAscending = 3
    Delayed = 4
    IsStringTrim = 5
End Enum

' DrawOwner raises OwnerDrawCell for each data cell before its text is drawn.
Public Enum DrawModeEnum
    Buffered = 0
    UseControlRenderer = 1
    DrawOwner = 2
End Enum
