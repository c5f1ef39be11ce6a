' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): its enums, with the System.Windows.Forms values.
Namespace Gizmox.WebGUI.Forms
    Public Enum DockStyle
        None = 0 : Top = 1 : Bottom = 2 : Left = 3 : Right = 4 : Fill = 5
    End Enum
    <Flags> Public Enum AnchorStyles
        None = 0 : Top = 1 : Bottom = 2 : Left = 4 : Right = 8
    End Enum
    ' Values past Fixed3D are VWG's own: the BorderStyle properties map them onto WinForms.
    Public Enum BorderStyle
        None = 0 : FixedSingle = 1 : [Single] = 1 : Fixed3D = 2 : Fixed = 3 : Solid = 4 : Dashed = 5 : Dotted = 6 : Clear = 7 : [Double] = 8 : Inset = 9 : Flat = 10
    End Enum
    Public Enum DataGridViewBorderStyle
        None = 0 : [Single] = 1 : Fixed3D = 2
    End Enum
    Public Enum DataGridViewTriState
        NotSet = 0 : [True] = 1 : [False] = 2
    End Enum
    Public Enum DataGridViewContentAlignment
        NotSet = 0 : TopLeft = 1 : TopCenter = 2 : TopRight = 4 : MiddleLeft = 16 : MiddleCenter = 32 : MiddleRight = 64 : BottomLeft = 256 : BottomCenter = 512 : BottomRight = 1024
    End Enum
    Public Enum DataGridViewAutoSizeColumnMode
        NotSet = 0 : None = 1 : ColumnHeader = 2 : AllCellsExceptHeader = 4 : AllCells = 6 : DisplayedCellsExceptHeader = 8 : DisplayedCells = 10 : Fill = 16
    End Enum
    Public Enum DataGridViewAutoSizeColumnsMode
        None = 1 : ColumnHeader = 2 : AllCellsExceptHeader = 4 : AllCells = 6 : DisplayedCellsExceptHeader = 8 : DisplayedCells = 10 : Fill = 16
    End Enum
    Public Enum DataGridViewAutoSizeRowsMode
        None = 0 : AllHeaders = 5 : AllCellsExceptHeaders = 6 : AllCells = 7 : DisplayedHeaders = 9 : DisplayedCellsExceptHeaders = 10 : DisplayedCells = 11
    End Enum
    Public Enum DataGridViewColumnSortMode
        NotSortable = 0 : Automatic = 1 : Programmatic = 2
    End Enum
    Public Enum DataGridViewCellBorderStyle
        Custom = 0 : [Single] = 1 : Raised = 2 : Sunken = 3 : None = 4 : SingleVertical = 5 : RaisedVertical = 6 : SunkenVertical = 7 : SingleHorizontal = 8 : RaisedHorizontal = 9 : SunkenHorizontal = 10
        FixedSingle = 1 : AdvancedNone = 4
    End Enum
    Public Enum DataGridViewColumnHeadersHeightSizeMode
        EnableResizing = 0 : DisableResizing = 1 : AutoSize = 2
    End Enum
    Public Enum DataGridViewRowHeadersWidthSizeMode
        EnableResizing = 0 : DisableResizing = 1 : AutoSizeToAllHeaders = 2 : AutoSizeToDisplayedHeaders = 3 : AutoSizeToFirstHeader = 4
    End Enum
    Public Enum DataGridViewSelectionMode
        CellSelect = 0 : FullRowSelect = 1 : FullColumnSelect = 2 : RowHeaderSelect = 3 : ColumnHeaderSelect = 4
    End Enum
    Public Enum DataGridViewComboBoxDisplayStyle
        ComboBox = 0 : DropDownButton = 1 : [Nothing] = 2
    End Enum
    Public Enum DataGridViewEditMode
        EditOnEnter = 0 : EditOnKeystroke = 1 : EditOnKeystrokeOrF2 = 2 : EditOnF2 = 3 : EditProgrammatically = 4
    End Enum
    Public Enum ScrollBars
        None = 0 : Horizontal = 1 : Vertical = 2 : Both = 3
    End Enum
    Public Enum ComboBoxStyle
        Simple = 0 : DropDown = 1 : DropDownList = 2
    End Enum
    Public Enum FormBorderStyle
        None = 0 : FixedSingle = 1 : Fixed3D = 2 : FixedDialog = 3 : Sizable = 4 : FixedToolWindow = 5 : SizableToolWindow = 6 : CustomizableToolWindow = 7
    End Enum
    Public Enum FormStartPosition
        Manual = 0 : CenterScreen = 1 : WindowsDefaultLocation = 2 : WindowsDefaultBounds = 3 : CenterParent = 4
    End Enum
    Public Enum HorizontalAlignment
        Left = 0 : Right = 1 : Center = 2
    End Enum
    Public Enum SizeType
        AutoSize = 0 : Absolute = 1 : Percent = 2
    End Enum
    Public Enum FlatStyle
        Flat = 0 : Popup = 1 : Standard = 2 : System = 3
    End Enum
    Public Enum FlowDirection
        LeftToRight = 0 : TopDown = 1 : RightToLeft = 2 : BottomUp = 3
    End Enum
    Public Enum AutoValidate
        Inherit = -1 : Disable = 0 : EnablePreventFocusChange = 1 : EnableAllowFocusChange = 2
    End Enum
    Public Enum ColumnHeaderStyle
        None = 0 : Nonclickable = 1 : Clickable = 2 : Hidden = 0
    End Enum
    Public Enum ListViewColumnType
        Text = 0 : Control = 1
    End Enum
    Public Enum RightToLeft
        No = 0 : Yes = 1 : Inherit = 2
    End Enum
    Public Enum SelectionMode
        None = 0 : One = 1 : MultiSimple = 2 : MultiExtended = 3
    End Enum
    Public Enum CheckState
        Unchecked = 0 : Checked = 1 : Indeterminate = 2
    End Enum
    Public Enum AutoCompleteSource
        FileSystem = 1 : HistoryList = 2 : RecentlyUsedList = 4 : AllUrl = 6 : AllSystemSources = 7 : FileSystemDirectories = 32 : CustomSource = 64 : None = 128 : ListItems = 256
    End Enum
    Public Enum AutoCompleteMode
        None = 0 : Suggest = 1 : Append = 2 : SuggestAppend = 3
    End Enum
    Public Enum TextImageRelation
        Overlay = 0 : ImageAboveText = 1 : TextAboveImage = 2 : ImageBeforeText = 4 : TextBeforeImage = 8
    End Enum
    Public Enum DialogResult
        None = 0 : OK = 1 : Cancel = 2 : Abort = 3 : Retry = 4 : Ignore = 5 : Yes = 6 : No = 7
    End Enum
    Public Enum MessageBoxButtons
        OK = 0 : OKCancel = 1 : AbortRetryIgnore = 2 : YesNoCancel = 3 : YesNo = 4 : RetryCancel = 5
    End Enum
    Public Enum MessageBoxIcon
        None = 0 : Hand = 16 : [Stop] = 16 : [Error] = 16 : Question = 32 : Exclamation = 48 : Warning = 48 : Asterisk = 64 : Information = 64
    End Enum
    Public Enum Keys
        ''' <summary>
        ''' Only Enter is defined in this stub, while the library's Keys, like the WinForms one,
        ''' names every key and modifier.
        ''' </summary>
        Enter = 13
    End Enum
    Public Enum DataGridViewImageCellLayout
        NotSet = 0 : Normal = 1 : Stretch = 2 : Zoom = 3
    End Enum
End Namespace
