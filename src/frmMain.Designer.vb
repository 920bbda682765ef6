Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents imlPageViewMode As System.Windows.Forms.ImageList
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents imlSelectMode As System.Windows.Forms.ImageList
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmEbook_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEbook_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEbook_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents picHighlightOff As System.Windows.Forms.PictureBox
    Friend WithEvents picHighlightOn As System.Windows.Forms.PictureBox
    Friend WithEvents _frmEbook_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tlbTopToolbar")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Bookmarks", "")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CollapseTOC")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExpandTOC")
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Search", "")
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SelectArea", "")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyText")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Snapshot")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ZoomOut")
        Dim ComboBoxTool3 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("ZoomPercentage")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ZoomIn")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ZoomToSelection")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RotateClockwise")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RotateAntiClockwise")
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("TogglePageView", "")
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("FindLabel")
        Dim TextBoxTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("FindTextBox")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindPrevious")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindNext")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ToggleHighlight", "")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyToHD")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyText")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Snapshot")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ZoomOut")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("ZoomPercentage")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ZoomIn")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ZoomToSelection")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RotateClockwise")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RotateAntiClockwise")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("FindLabel")
        Dim TextBoxTool2 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("FindTextBox")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindPrevious")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindNext")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SelectArea", "")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Search", "")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("TogglePageView", "")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Bookmarks", "")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ToggleHighlight", "")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyToHD")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExpandTOC")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CollapseTOC")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.panMain = New System.Windows.Forms.Panel()
        Me.picHighlightOff = New System.Windows.Forms.PictureBox()
        Me.picHighlightOn = New System.Windows.Forms.PictureBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFind = New System.Windows.Forms.TextBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.imlPageViewMode = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.imlSelectMode = New System.Windows.Forms.ImageList(Me.components)
        Me._frmEbook_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmEbook_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEbook_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEbook_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.panMain.SuspendLayout()
        CType(Me.picHighlightOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHighlightOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panMain
        '
        Me.panMain.Controls.Add(Me.picHighlightOff)
        Me.panMain.Controls.Add(Me.picHighlightOn)
        Me.panMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMain.Location = New System.Drawing.Point(0, 41)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(1200, 677)
        Me.panMain.TabIndex = 2
        '
        'picHighlightOff
        '
        Me.picHighlightOff.Image = CType(resources.GetObject("picHighlightOff.Image"), System.Drawing.Image)
        Me.picHighlightOff.Location = New System.Drawing.Point(308, 364)
        Me.picHighlightOff.Name = "picHighlightOff"
        Me.picHighlightOff.Size = New System.Drawing.Size(40, 40)
        Me.picHighlightOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picHighlightOff.TabIndex = 1
        Me.picHighlightOff.TabStop = False
        Me.picHighlightOff.Visible = False
        '
        'picHighlightOn
        '
        Me.picHighlightOn.Image = CType(resources.GetObject("picHighlightOn.Image"), System.Drawing.Image)
        Me.picHighlightOn.Location = New System.Drawing.Point(182, 381)
        Me.picHighlightOn.Name = "picHighlightOn"
        Me.picHighlightOn.Size = New System.Drawing.Size(40, 40)
        Me.picHighlightOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picHighlightOn.TabIndex = 0
        Me.picHighlightOn.TabStop = False
        Me.picHighlightOn.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Book.jpg")
        Me.ImageList1.Images.SetKeyName(1, "Search.jpg")
        Me.ImageList1.Images.SetKeyName(2, "Book_red.jpg")
        Me.ImageList1.Images.SetKeyName(3, "Search_Red.jpg")
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(641, 10)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(100, 20)
        Me.txtFind.TabIndex = 0
        Me.txtFind.TabStop = False
        '
        'imlPageViewMode
        '
        Me.imlPageViewMode.ImageStream = CType(resources.GetObject("imlPageViewMode.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlPageViewMode.TransparentColor = System.Drawing.Color.Transparent
        Me.imlPageViewMode.Images.SetKeyName(0, "")
        Me.imlPageViewMode.Images.SetKeyName(1, "")
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 41)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 677)
        Me.Splitter1.TabIndex = 16
        Me.Splitter1.TabStop = False
        '
        'imlSelectMode
        '
        Me.imlSelectMode.ImageStream = CType(resources.GetObject("imlSelectMode.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlSelectMode.TransparentColor = System.Drawing.Color.Transparent
        Me.imlSelectMode.Images.SetKeyName(0, "")
        Me.imlSelectMode.Images.SetKeyName(1, "")
        '
        '_frmEbook_Toolbars_Dock_Area_Left
        '
        Me._frmEbook_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEbook_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frmEbook_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmEbook_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEbook_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 41)
        Me._frmEbook_Toolbars_Dock_Area_Left.Name = "_frmEbook_Toolbars_Dock_Area_Left"
        Me._frmEbook_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 677)
        Me._frmEbook_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.True
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager1.ImageSizeLarge = New System.Drawing.Size(34, 34)
        Me.UltraToolbarsManager1.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(622, 394)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(112, 582)
        StateButtonTool8.InstanceProps.IsFirstInGroup = True
        StateButtonTool11.InstanceProps.IsFirstInGroup = True
        ButtonTool36.InstanceProps.IsFirstInGroup = True
        ButtonTool39.InstanceProps.IsFirstInGroup = True
        StateButtonTool12.InstanceProps.IsFirstInGroup = True
        LabelTool1.InstanceProps.IsFirstInGroup = True
        StateButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool33.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool6, ButtonTool17, ButtonTool18, StateButtonTool8, StateButtonTool11, ButtonTool29, ButtonTool34, ButtonTool36, ComboBoxTool3, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool30, StateButtonTool12, LabelTool1, TextBoxTool1, ButtonTool31, ButtonTool32, StateButtonTool7, ButtonTool1, ButtonTool33, ButtonTool2, ButtonTool3})
        UltraToolbar1.Text = "tlbTopToolbar"
        Me.UltraToolbarsManager1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.UltraToolbarsManager1.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.UltraToolbarsManager1.ToolbarSettings.UseLargeImages = Infragistics.Win.DefaultableBoolean.[True]
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool4.SharedProps.AppearancesLarge.Appearance = Appearance22
        ButtonTool4.SharedProps.Caption = "Copy Text"
        ButtonTool4.SharedProps.Category = "PDFControl"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool5.SharedProps.AppearancesLarge.Appearance = Appearance21
        ButtonTool5.SharedProps.Caption = "Snapshot"
        ButtonTool5.SharedProps.Category = "PDFControl"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool6.SharedProps.AppearancesLarge.Appearance = Appearance19
        ButtonTool6.SharedProps.Caption = "Zoom Out"
        ButtonTool6.SharedProps.Category = "PDFControl"
        ComboBoxTool1.SharedProps.Caption = "Zoom Percentage"
        ComboBoxTool1.SharedProps.Category = "PDFControl"
        ComboBoxTool1.ValueList = ValueList1
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool7.SharedProps.AppearancesLarge.Appearance = Appearance18
        ButtonTool7.SharedProps.Caption = "Zoom In"
        ButtonTool7.SharedProps.Category = "PDFControl"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool8.SharedProps.AppearancesLarge.Appearance = Appearance17
        ButtonTool8.SharedProps.Caption = "Zoom to Selection"
        ButtonTool8.SharedProps.Category = "PDFControl"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool9.SharedProps.AppearancesLarge.Appearance = Appearance16
        ButtonTool9.SharedProps.Caption = "Rotate Clockwise"
        ButtonTool9.SharedProps.Category = "PDFControl"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool12.SharedProps.AppearancesLarge.Appearance = Appearance15
        ButtonTool12.SharedProps.Caption = "Rotate Anti-Clockwise"
        ButtonTool12.SharedProps.Category = "PDFControl"
        LabelTool2.SharedProps.Caption = "Find in Document"
        LabelTool2.SharedProps.Category = "PDFControl"
        LabelTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        TextBoxTool2.SharedProps.Caption = "Find in Document"
        TextBoxTool2.SharedProps.Category = "PDFControl"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool13.SharedProps.AppearancesLarge.Appearance = Appearance12
        ButtonTool13.SharedProps.Caption = "Find Previous"
        ButtonTool13.SharedProps.Category = "PDFControl"
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool14.SharedProps.AppearancesLarge.Appearance = Appearance13
        ButtonTool14.SharedProps.Caption = "Find Next"
        ButtonTool14.SharedProps.Category = "PDFControl"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool16.SharedProps.AppearancesLarge.Appearance = Appearance14
        ButtonTool16.SharedProps.Caption = "Help"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        StateButtonTool1.SharedProps.AppearancesLarge.Appearance = Appearance24
        StateButtonTool1.SharedProps.Caption = "Select Area"
        StateButtonTool1.SharedProps.Category = "PDFControl"
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesLarge.Appearance = Appearance26
        StateButtonTool2.SharedProps.Caption = "Search"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesLarge.Appearance = Appearance11
        StateButtonTool4.SharedProps.Caption = "Single/Continous Page"
        StateButtonTool4.SharedProps.Category = "PDFControl"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        StateButtonTool5.SharedProps.AppearancesLarge.Appearance = Appearance25
        StateButtonTool5.SharedProps.Caption = "Bookmarks"
        StateButtonTool5.SharedProps.Category = "PDFControl"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        StateButtonTool3.SharedProps.AppearancesLarge.Appearance = Appearance20
        StateButtonTool3.SharedProps.Caption = "Toggle Highlight"
        StateButtonTool3.SharedProps.Category = "PDFControl"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool19.SharedProps.AppearancesLarge.Appearance = Appearance23
        ButtonTool19.SharedProps.Caption = "CopyToHD"
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        ButtonTool20.SharedProps.AppearancesLarge.Appearance = Appearance30
        ButtonTool20.SharedProps.Caption = "ExpandTOC"
        ButtonTool20.SharedProps.Category = "PDFControl"
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool21.SharedProps.AppearancesLarge.Appearance = Appearance29
        ButtonTool21.SharedProps.Caption = "CollapseTOC"
        ButtonTool21.SharedProps.Category = "PDFControl"
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool22.SharedProps.AppearancesLarge.Appearance = Appearance28
        ButtonTool22.SharedProps.Caption = "About"
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool15.SharedProps.AppearancesLarge.Appearance = Appearance27
        ButtonTool15.SharedProps.Caption = "Exit"
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, ButtonTool6, ComboBoxTool1, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool12, LabelTool2, TextBoxTool2, ButtonTool13, ButtonTool14, ButtonTool16, StateButtonTool1, StateButtonTool2, StateButtonTool4, StateButtonTool5, StateButtonTool3, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool15})
        '
        '_frmEbook_Toolbars_Dock_Area_Right
        '
        Me._frmEbook_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEbook_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frmEbook_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmEbook_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEbook_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1200, 41)
        Me._frmEbook_Toolbars_Dock_Area_Right.Name = "_frmEbook_Toolbars_Dock_Area_Right"
        Me._frmEbook_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 677)
        Me._frmEbook_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmEbook_Toolbars_Dock_Area_Top
        '
        Me._frmEbook_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEbook_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frmEbook_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmEbook_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEbook_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmEbook_Toolbars_Dock_Area_Top.Name = "_frmEbook_Toolbars_Dock_Area_Top"
        Me._frmEbook_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1200, 41)
        Me._frmEbook_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmEbook_Toolbars_Dock_Area_Bottom
        '
        Me._frmEbook_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEbook_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frmEbook_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmEbook_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEbook_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 718)
        Me._frmEbook_Toolbars_Dock_Area_Bottom.Name = "_frmEbook_Toolbars_Dock_Area_Bottom"
        Me._frmEbook_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1200, 0)
        Me._frmEbook_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1200, 718)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.panMain)
        Me.Controls.Add(Me._frmEbook_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmEbook_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmEbook_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmEbook_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Mooring Equipment Guidelines - 3rd Edition"
        Me.panMain.ResumeLayout(False)
        Me.panMain.PerformLayout()
        CType(Me.picHighlightOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHighlightOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
