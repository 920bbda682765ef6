<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panBottomStrip As System.Windows.Forms.Panel
    Friend WithEvents panMainParentPanel As System.Windows.Forms.Panel
    Friend WithEvents ugrpHitDetails As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents ugrpSearchInput As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents picGridHighlightColour As System.Windows.Forms.PictureBox
    Friend WithEvents picPDFHighlightColour As System.Windows.Forms.PictureBox
    Friend WithEvents cmdHighlightColour As System.Windows.Forms.Button
    Friend WithEvents optExpert As System.Windows.Forms.RadioButton
    Friend WithEvents optExactPhrase As System.Windows.Forms.RadioButton
    Friend WithEvents optAnyWords As System.Windows.Forms.RadioButton
    Friend WithEvents optAllWords As System.Windows.Forms.RadioButton
    Friend WithEvents grpContext As System.Windows.Forms.GroupBox
    Friend WithEvents lblWordsOfContext As System.Windows.Forms.Label
    Friend WithEvents cboWordsOfContext As System.Windows.Forms.ComboBox
    Friend WithEvents grpAdvancedOptions As System.Windows.Forms.GroupBox
    Friend WithEvents cboFuzziness As System.Windows.Forms.ComboBox
    Friend WithEvents chkPhonic As System.Windows.Forms.CheckBox
    Friend WithEvents chkSynonym As System.Windows.Forms.CheckBox
    Friend WithEvents chkStemming As System.Windows.Forms.CheckBox
    Friend WithEvents chkProximity As System.Windows.Forms.CheckBox
    Friend WithEvents chkFuzzy As System.Windows.Forms.CheckBox
    Friend WithEvents cboProximity As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearchTerm As System.Windows.Forms.TextBox
    Friend WithEvents cmdDoSearch As System.Windows.Forms.Button
    Friend WithEvents colRelevance As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDocumentName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHits As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNumPages As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSubject As System.Windows.Forms.ColumnHeader
    Friend WithEvents panBottomStripControls As System.Windows.Forms.Panel
    Friend WithEvents panPDFControls As System.Windows.Forms.Panel
    Friend WithEvents cmdFirstPage As System.Windows.Forms.Button
    Friend WithEvents cmdLastPage As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdFwd As System.Windows.Forms.Button
    Friend WithEvents txtPgNum As System.Windows.Forms.TextBox
    Friend WithEvents panGoTo As System.Windows.Forms.Panel
    Friend WithEvents cmdGoToPage As System.Windows.Forms.Button
    Friend WithEvents txtGoTo As System.Windows.Forms.TextBox
    Friend WithEvents ugrpPanelHits As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents ugrpPanelSearchInput As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents panOpenDocumentButton As System.Windows.Forms.Panel
    Friend WithEvents panHitDetails As System.Windows.Forms.Panel
    Friend WithEvents splVertSplitter As System.Windows.Forms.Splitter
    Friend WithEvents panSearchPreview As System.Windows.Forms.Panel
    Friend WithEvents AxXpdfViewer1 As AxXpdfViewer.AxXpdfViewer
    Friend WithEvents cmdShowHitsOnly As System.Windows.Forms.Button
    Friend WithEvents cmdShowHitsAndPreview As System.Windows.Forms.Button
    Friend WithEvents cmdShowPreviewOnly As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdHowToSearch As System.Windows.Forms.Button
    Friend WithEvents cmdCancelSearch As System.Windows.Forms.Button
    Friend WithEvents panSearchInstructions As System.Windows.Forms.Panel
    Friend WithEvents rtfSearchHelp As System.Windows.Forms.RichTextBox
    Friend WithEvents splHorizSplitter As System.Windows.Forms.Splitter
    Friend WithEvents txHitDetails As TXTextControl.TextControl
    Friend WithEvents picToggleHLIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblToggleHighlight As System.Windows.Forms.Label
    Friend WithEvents lblNearWords As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panBottomStrip = New System.Windows.Forms.Panel
        Me.panBottomStripControls = New System.Windows.Forms.Panel
        Me.panPDFControls = New System.Windows.Forms.Panel
        Me.cmdFirstPage = New System.Windows.Forms.Button
        Me.cmdLastPage = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.cmdFwd = New System.Windows.Forms.Button
        Me.txtPgNum = New System.Windows.Forms.TextBox
        Me.panGoTo = New System.Windows.Forms.Panel
        Me.cmdGoToPage = New System.Windows.Forms.Button
        Me.txtGoTo = New System.Windows.Forms.TextBox
        Me.panMainParentPanel = New System.Windows.Forms.Panel
        Me.ugrpHitDetails = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.ugrpPanelHits = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.panSearchPreview = New System.Windows.Forms.Panel
        Me.AxXpdfViewer1 = New AxXpdfViewer.AxXpdfViewer
        Me.splVertSplitter = New System.Windows.Forms.Splitter
        Me.panHitDetails = New System.Windows.Forms.Panel
        Me.txHitDetails = New TXTextControl.TextControl
        Me.panOpenDocumentButton = New System.Windows.Forms.Panel
        Me.cmdShowPreviewOnly = New System.Windows.Forms.Button
        Me.cmdShowHitsAndPreview = New System.Windows.Forms.Button
        Me.cmdShowHitsOnly = New System.Windows.Forms.Button
        Me.splHorizSplitter = New System.Windows.Forms.Splitter
        Me.ugrpSearchInput = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.ugrpPanelSearchInput = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.picToggleHLIcon = New System.Windows.Forms.PictureBox
        Me.lblToggleHighlight = New System.Windows.Forms.Label
        Me.cmdHowToSearch = New System.Windows.Forms.Button
        Me.picGridHighlightColour = New System.Windows.Forms.PictureBox
        Me.picPDFHighlightColour = New System.Windows.Forms.PictureBox
        Me.cmdHighlightColour = New System.Windows.Forms.Button
        Me.optExpert = New System.Windows.Forms.RadioButton
        Me.optExactPhrase = New System.Windows.Forms.RadioButton
        Me.optAnyWords = New System.Windows.Forms.RadioButton
        Me.optAllWords = New System.Windows.Forms.RadioButton
        Me.grpContext = New System.Windows.Forms.GroupBox
        Me.lblWordsOfContext = New System.Windows.Forms.Label
        Me.cboWordsOfContext = New System.Windows.Forms.ComboBox
        Me.grpAdvancedOptions = New System.Windows.Forms.GroupBox
        Me.cboProximity = New System.Windows.Forms.ComboBox
        Me.lblNearWords = New System.Windows.Forms.Label
        Me.cboFuzziness = New System.Windows.Forms.ComboBox
        Me.chkPhonic = New System.Windows.Forms.CheckBox
        Me.chkSynonym = New System.Windows.Forms.CheckBox
        Me.chkStemming = New System.Windows.Forms.CheckBox
        Me.chkProximity = New System.Windows.Forms.CheckBox
        Me.chkFuzzy = New System.Windows.Forms.CheckBox
        Me.txtSearchTerm = New System.Windows.Forms.TextBox
        Me.cmdDoSearch = New System.Windows.Forms.Button
        Me.cmdCancelSearch = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panSearchInstructions = New System.Windows.Forms.Panel
        Me.rtfSearchHelp = New System.Windows.Forms.RichTextBox
        Me.panBottomStrip.SuspendLayout()
        Me.panBottomStripControls.SuspendLayout()
        Me.panPDFControls.SuspendLayout()
        Me.panGoTo.SuspendLayout()
        Me.panMainParentPanel.SuspendLayout()
        CType(Me.ugrpHitDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ugrpHitDetails.SuspendLayout()
        Me.ugrpPanelHits.SuspendLayout()
        Me.panSearchPreview.SuspendLayout()
        CType(Me.AxXpdfViewer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHitDetails.SuspendLayout()
        Me.panOpenDocumentButton.SuspendLayout()
        CType(Me.ugrpSearchInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ugrpSearchInput.SuspendLayout()
        Me.ugrpPanelSearchInput.SuspendLayout()
        CType(Me.picToggleHLIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGridHighlightColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPDFHighlightColour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpContext.SuspendLayout()
        Me.grpAdvancedOptions.SuspendLayout()
        Me.panSearchInstructions.SuspendLayout()
        Me.SuspendLayout()
        '
        'panBottomStrip
        '
        Me.panBottomStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.panBottomStrip.Controls.Add(Me.panBottomStripControls)
        Me.panBottomStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottomStrip.Location = New System.Drawing.Point(0, 622)
        Me.panBottomStrip.Name = "panBottomStrip"
        Me.panBottomStrip.Size = New System.Drawing.Size(968, 32)
        Me.panBottomStrip.TabIndex = 10
        '
        'panBottomStripControls
        '
        Me.panBottomStripControls.Controls.Add(Me.panPDFControls)
        Me.panBottomStripControls.Controls.Add(Me.panGoTo)
        Me.panBottomStripControls.Location = New System.Drawing.Point(112, 4)
        Me.panBottomStripControls.Name = "panBottomStripControls"
        Me.panBottomStripControls.Size = New System.Drawing.Size(744, 24)
        Me.panBottomStripControls.TabIndex = 21
        '
        'panPDFControls
        '
        Me.panPDFControls.Controls.Add(Me.cmdFirstPage)
        Me.panPDFControls.Controls.Add(Me.cmdLastPage)
        Me.panPDFControls.Controls.Add(Me.cmdBack)
        Me.panPDFControls.Controls.Add(Me.cmdFwd)
        Me.panPDFControls.Controls.Add(Me.txtPgNum)
        Me.panPDFControls.Location = New System.Drawing.Point(295, 0)
        Me.panPDFControls.Name = "panPDFControls"
        Me.panPDFControls.Size = New System.Drawing.Size(177, 24)
        Me.panPDFControls.TabIndex = 16
        '
        'cmdFirstPage
        '
        Me.cmdFirstPage.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFirstPage.Image = CType(resources.GetObject("cmdFirstPage.Image"), System.Drawing.Image)
        Me.cmdFirstPage.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFirstPage.Location = New System.Drawing.Point(0, 2)
        Me.cmdFirstPage.Name = "cmdFirstPage"
        Me.cmdFirstPage.Size = New System.Drawing.Size(22, 20)
        Me.cmdFirstPage.TabIndex = 16
        Me.cmdFirstPage.UseVisualStyleBackColor = False
        '
        'cmdLastPage
        '
        Me.cmdLastPage.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLastPage.Image = CType(resources.GetObject("cmdLastPage.Image"), System.Drawing.Image)
        Me.cmdLastPage.Location = New System.Drawing.Point(154, 2)
        Me.cmdLastPage.Name = "cmdLastPage"
        Me.cmdLastPage.Size = New System.Drawing.Size(22, 20)
        Me.cmdLastPage.TabIndex = 15
        Me.cmdLastPage.UseVisualStyleBackColor = False
        '
        'cmdBack
        '
        Me.cmdBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBack.Image = CType(resources.GetObject("cmdBack.Image"), System.Drawing.Image)
        Me.cmdBack.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBack.Location = New System.Drawing.Point(22, 2)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(20, 20)
        Me.cmdBack.TabIndex = 13
        Me.cmdBack.UseVisualStyleBackColor = False
        '
        'cmdFwd
        '
        Me.cmdFwd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFwd.Image = CType(resources.GetObject("cmdFwd.Image"), System.Drawing.Image)
        Me.cmdFwd.Location = New System.Drawing.Point(134, 2)
        Me.cmdFwd.Name = "cmdFwd"
        Me.cmdFwd.Size = New System.Drawing.Size(20, 20)
        Me.cmdFwd.TabIndex = 12
        Me.cmdFwd.UseVisualStyleBackColor = False
        '
        'txtPgNum
        '
        Me.txtPgNum.BackColor = System.Drawing.Color.White
        Me.txtPgNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPgNum.Location = New System.Drawing.Point(42, 1)
        Me.txtPgNum.Name = "txtPgNum"
        Me.txtPgNum.ReadOnly = True
        Me.txtPgNum.Size = New System.Drawing.Size(92, 22)
        Me.txtPgNum.TabIndex = 14
        Me.txtPgNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'panGoTo
        '
        Me.panGoTo.Controls.Add(Me.cmdGoToPage)
        Me.panGoTo.Controls.Add(Me.txtGoTo)
        Me.panGoTo.Location = New System.Drawing.Point(504, 0)
        Me.panGoTo.Name = "panGoTo"
        Me.panGoTo.Size = New System.Drawing.Size(240, 24)
        Me.panGoTo.TabIndex = 0
        '
        'cmdGoToPage
        '
        Me.cmdGoToPage.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoToPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGoToPage.Location = New System.Drawing.Point(8, 3)
        Me.cmdGoToPage.Name = "cmdGoToPage"
        Me.cmdGoToPage.Size = New System.Drawing.Size(80, 20)
        Me.cmdGoToPage.TabIndex = 16
        Me.cmdGoToPage.Text = "Go To Page"
        Me.cmdGoToPage.UseVisualStyleBackColor = False
        '
        'txtGoTo
        '
        Me.txtGoTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGoTo.Location = New System.Drawing.Point(88, 1)
        Me.txtGoTo.Name = "txtGoTo"
        Me.txtGoTo.Size = New System.Drawing.Size(64, 22)
        Me.txtGoTo.TabIndex = 0
        Me.txtGoTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'panMainParentPanel
        '
        Me.panMainParentPanel.Controls.Add(Me.ugrpHitDetails)
        Me.panMainParentPanel.Controls.Add(Me.splHorizSplitter)
        Me.panMainParentPanel.Controls.Add(Me.ugrpSearchInput)
        Me.panMainParentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMainParentPanel.Location = New System.Drawing.Point(0, 0)
        Me.panMainParentPanel.Name = "panMainParentPanel"
        Me.panMainParentPanel.Size = New System.Drawing.Size(968, 622)
        Me.panMainParentPanel.TabIndex = 11
        '
        'ugrpHitDetails
        '
        Appearance1.FontData.BoldAsString = "True"
        Appearance1.FontData.SizeInPoints = 9.0!
        Me.ugrpHitDetails.Appearance = Appearance1
        Appearance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(240, Byte), Integer))
        Appearance2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(240, Byte), Integer))
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.ugrpHitDetails.ContentAreaAppearance = Appearance2
        Me.ugrpHitDetails.Controls.Add(Me.ugrpPanelHits)
        Me.ugrpHitDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrpHitDetails.ExpandedSize = New System.Drawing.Size(968, 475)
        Me.ugrpHitDetails.Location = New System.Drawing.Point(0, 147)
        Me.ugrpHitDetails.Name = "ugrpHitDetails"
        Me.ugrpHitDetails.Size = New System.Drawing.Size(968, 475)
        Me.ugrpHitDetails.TabIndex = 7
        Me.ugrpHitDetails.Text = "Hit Details"
        Me.ugrpHitDetails.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ugrpPanelHits
        '
        Me.ugrpPanelHits.Controls.Add(Me.panSearchPreview)
        Me.ugrpPanelHits.Controls.Add(Me.splVertSplitter)
        Me.ugrpPanelHits.Controls.Add(Me.panHitDetails)
        Me.ugrpPanelHits.Controls.Add(Me.panOpenDocumentButton)
        Me.ugrpPanelHits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrpPanelHits.Location = New System.Drawing.Point(3, 20)
        Me.ugrpPanelHits.Name = "ugrpPanelHits"
        Me.ugrpPanelHits.Size = New System.Drawing.Size(962, 452)
        Me.ugrpPanelHits.TabIndex = 0
        '
        'panSearchPreview
        '
        Me.panSearchPreview.Controls.Add(Me.AxXpdfViewer1)
        Me.panSearchPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSearchPreview.Location = New System.Drawing.Point(435, 32)
        Me.panSearchPreview.Name = "panSearchPreview"
        Me.panSearchPreview.Size = New System.Drawing.Size(527, 420)
        Me.panSearchPreview.TabIndex = 28
        '
        'AxXpdfViewer1
        '
        Me.AxXpdfViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxXpdfViewer1.Enabled = True
        Me.AxXpdfViewer1.Location = New System.Drawing.Point(0, 0)
        Me.AxXpdfViewer1.Name = "AxXpdfViewer1"
        Me.AxXpdfViewer1.OcxState = CType(resources.GetObject("AxXpdfViewer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxXpdfViewer1.Size = New System.Drawing.Size(527, 420)
        Me.AxXpdfViewer1.TabIndex = 5
        '
        'splVertSplitter
        '
        Me.splVertSplitter.Location = New System.Drawing.Point(432, 32)
        Me.splVertSplitter.Name = "splVertSplitter"
        Me.splVertSplitter.Size = New System.Drawing.Size(3, 420)
        Me.splVertSplitter.TabIndex = 27
        Me.splVertSplitter.TabStop = False
        '
        'panHitDetails
        '
        Me.panHitDetails.Controls.Add(Me.txHitDetails)
        Me.panHitDetails.Dock = System.Windows.Forms.DockStyle.Left
        Me.panHitDetails.Location = New System.Drawing.Point(0, 32)
        Me.panHitDetails.Name = "panHitDetails"
        Me.panHitDetails.Size = New System.Drawing.Size(432, 420)
        Me.panHitDetails.TabIndex = 26
        '
        'txHitDetails
        '
        Me.txHitDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txHitDetails.EditMode = TXTextControl.EditMode.ReadOnly
        Me.txHitDetails.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txHitDetails.Location = New System.Drawing.Point(0, 0)
        Me.txHitDetails.Name = "txHitDetails"
        Me.txHitDetails.Size = New System.Drawing.Size(432, 420)
        Me.txHitDetails.TabIndex = 16
        '
        'panOpenDocumentButton
        '
        Me.panOpenDocumentButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.panOpenDocumentButton.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panOpenDocumentButton.Controls.Add(Me.cmdShowPreviewOnly)
        Me.panOpenDocumentButton.Controls.Add(Me.cmdShowHitsAndPreview)
        Me.panOpenDocumentButton.Controls.Add(Me.cmdShowHitsOnly)
        Me.panOpenDocumentButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.panOpenDocumentButton.Location = New System.Drawing.Point(0, 0)
        Me.panOpenDocumentButton.Name = "panOpenDocumentButton"
        Me.panOpenDocumentButton.Size = New System.Drawing.Size(962, 32)
        Me.panOpenDocumentButton.TabIndex = 25
        '
        'cmdShowPreviewOnly
        '
        Me.cmdShowPreviewOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdShowPreviewOnly.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdShowPreviewOnly.ForeColor = System.Drawing.Color.Transparent
        Me.cmdShowPreviewOnly.Image = CType(resources.GetObject("cmdShowPreviewOnly.Image"), System.Drawing.Image)
        Me.cmdShowPreviewOnly.Location = New System.Drawing.Point(912, 1)
        Me.cmdShowPreviewOnly.Name = "cmdShowPreviewOnly"
        Me.cmdShowPreviewOnly.Size = New System.Drawing.Size(40, 24)
        Me.cmdShowPreviewOnly.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.cmdShowPreviewOnly, "Show Preview Window Only")
        '
        'cmdShowHitsAndPreview
        '
        Me.cmdShowHitsAndPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdShowHitsAndPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdShowHitsAndPreview.ForeColor = System.Drawing.Color.Transparent
        Me.cmdShowHitsAndPreview.Image = CType(resources.GetObject("cmdShowHitsAndPreview.Image"), System.Drawing.Image)
        Me.cmdShowHitsAndPreview.Location = New System.Drawing.Point(864, 1)
        Me.cmdShowHitsAndPreview.Name = "cmdShowHitsAndPreview"
        Me.cmdShowHitsAndPreview.Size = New System.Drawing.Size(41, 24)
        Me.cmdShowHitsAndPreview.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.cmdShowHitsAndPreview, "Show Results and Preview Window")
        '
        'cmdShowHitsOnly
        '
        Me.cmdShowHitsOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdShowHitsOnly.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdShowHitsOnly.ForeColor = System.Drawing.Color.Transparent
        Me.cmdShowHitsOnly.Image = CType(resources.GetObject("cmdShowHitsOnly.Image"), System.Drawing.Image)
        Me.cmdShowHitsOnly.Location = New System.Drawing.Point(816, 1)
        Me.cmdShowHitsOnly.Name = "cmdShowHitsOnly"
        Me.cmdShowHitsOnly.Size = New System.Drawing.Size(40, 24)
        Me.cmdShowHitsOnly.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cmdShowHitsOnly, "Show Result List Only")
        '
        'splHorizSplitter
        '
        Me.splHorizSplitter.Dock = System.Windows.Forms.DockStyle.Top
        Me.splHorizSplitter.Location = New System.Drawing.Point(0, 144)
        Me.splHorizSplitter.Name = "splHorizSplitter"
        Me.splHorizSplitter.Size = New System.Drawing.Size(968, 3)
        Me.splHorizSplitter.TabIndex = 8
        Me.splHorizSplitter.TabStop = False
        '
        'ugrpSearchInput
        '
        Appearance3.FontData.BoldAsString = "True"
        Appearance3.FontData.SizeInPoints = 9.0!
        Me.ugrpSearchInput.Appearance = Appearance3
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.ugrpSearchInput.ContentAreaAppearance = Appearance4
        Me.ugrpSearchInput.Controls.Add(Me.ugrpPanelSearchInput)
        Me.ugrpSearchInput.Dock = System.Windows.Forms.DockStyle.Top
        Me.ugrpSearchInput.ExpandedSize = New System.Drawing.Size(968, 144)
        Me.ugrpSearchInput.Location = New System.Drawing.Point(0, 0)
        Me.ugrpSearchInput.Name = "ugrpSearchInput"
        Me.ugrpSearchInput.Size = New System.Drawing.Size(968, 144)
        Me.ugrpSearchInput.TabIndex = 2
        Me.ugrpSearchInput.Text = "Search Input"
        Me.ugrpSearchInput.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ugrpPanelSearchInput
        '
        Me.ugrpPanelSearchInput.Controls.Add(Me.picToggleHLIcon)
        Me.ugrpPanelSearchInput.Controls.Add(Me.lblToggleHighlight)
        Me.ugrpPanelSearchInput.Controls.Add(Me.cmdHowToSearch)
        Me.ugrpPanelSearchInput.Controls.Add(Me.picGridHighlightColour)
        Me.ugrpPanelSearchInput.Controls.Add(Me.picPDFHighlightColour)
        Me.ugrpPanelSearchInput.Controls.Add(Me.cmdHighlightColour)
        Me.ugrpPanelSearchInput.Controls.Add(Me.optExpert)
        Me.ugrpPanelSearchInput.Controls.Add(Me.optExactPhrase)
        Me.ugrpPanelSearchInput.Controls.Add(Me.optAnyWords)
        Me.ugrpPanelSearchInput.Controls.Add(Me.optAllWords)
        Me.ugrpPanelSearchInput.Controls.Add(Me.grpContext)
        Me.ugrpPanelSearchInput.Controls.Add(Me.grpAdvancedOptions)
        Me.ugrpPanelSearchInput.Controls.Add(Me.txtSearchTerm)
        Me.ugrpPanelSearchInput.Controls.Add(Me.cmdDoSearch)
        Me.ugrpPanelSearchInput.Controls.Add(Me.cmdCancelSearch)
        Me.ugrpPanelSearchInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrpPanelSearchInput.Location = New System.Drawing.Point(3, 20)
        Me.ugrpPanelSearchInput.Name = "ugrpPanelSearchInput"
        Me.ugrpPanelSearchInput.Size = New System.Drawing.Size(962, 121)
        Me.ugrpPanelSearchInput.TabIndex = 0
        '
        'picToggleHLIcon
        '
        Me.picToggleHLIcon.BackColor = System.Drawing.Color.Transparent
        Me.picToggleHLIcon.Image = CType(resources.GetObject("picToggleHLIcon.Image"), System.Drawing.Image)
        Me.picToggleHLIcon.Location = New System.Drawing.Point(675, 38)
        Me.picToggleHLIcon.Name = "picToggleHLIcon"
        Me.picToggleHLIcon.Size = New System.Drawing.Size(32, 32)
        Me.picToggleHLIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picToggleHLIcon.TabIndex = 73
        Me.picToggleHLIcon.TabStop = False
        '
        'lblToggleHighlight
        '
        Me.lblToggleHighlight.BackColor = System.Drawing.Color.Transparent
        Me.lblToggleHighlight.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToggleHighlight.ForeColor = System.Drawing.Color.Teal
        Me.lblToggleHighlight.Location = New System.Drawing.Point(713, 38)
        Me.lblToggleHighlight.Name = "lblToggleHighlight"
        Me.lblToggleHighlight.Size = New System.Drawing.Size(173, 42)
        Me.lblToggleHighlight.TabIndex = 72
        Me.lblToggleHighlight.Text = "Toggle highlighting On/Off with the lightbulb icon on the toolbar"
        '
        'cmdHowToSearch
        '
        Me.cmdHowToSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdHowToSearch.Image = CType(resources.GetObject("cmdHowToSearch.Image"), System.Drawing.Image)
        Me.cmdHowToSearch.Location = New System.Drawing.Point(512, 48)
        Me.cmdHowToSearch.Name = "cmdHowToSearch"
        Me.cmdHowToSearch.Size = New System.Drawing.Size(111, 20)
        Me.cmdHowToSearch.TabIndex = 9
        Me.cmdHowToSearch.UseVisualStyleBackColor = False
        '
        'picGridHighlightColour
        '
        Me.picGridHighlightColour.BackColor = System.Drawing.Color.Red
        Me.picGridHighlightColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGridHighlightColour.Location = New System.Drawing.Point(464, 48)
        Me.picGridHighlightColour.Name = "picGridHighlightColour"
        Me.picGridHighlightColour.Size = New System.Drawing.Size(20, 20)
        Me.picGridHighlightColour.TabIndex = 69
        Me.picGridHighlightColour.TabStop = False
        '
        'picPDFHighlightColour
        '
        Me.picPDFHighlightColour.BackColor = System.Drawing.Color.Red
        Me.picPDFHighlightColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPDFHighlightColour.Location = New System.Drawing.Point(440, 48)
        Me.picPDFHighlightColour.Name = "picPDFHighlightColour"
        Me.picPDFHighlightColour.Size = New System.Drawing.Size(20, 20)
        Me.picPDFHighlightColour.TabIndex = 68
        Me.picPDFHighlightColour.TabStop = False
        '
        'cmdHighlightColour
        '
        Me.cmdHighlightColour.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdHighlightColour.Image = CType(resources.GetObject("cmdHighlightColour.Image"), System.Drawing.Image)
        Me.cmdHighlightColour.Location = New System.Drawing.Point(296, 48)
        Me.cmdHighlightColour.Name = "cmdHighlightColour"
        Me.cmdHighlightColour.Size = New System.Drawing.Size(144, 20)
        Me.cmdHighlightColour.TabIndex = 8
        Me.cmdHighlightColour.UseVisualStyleBackColor = False
        '
        'optExpert
        '
        Me.optExpert.BackColor = System.Drawing.Color.Transparent
        Me.optExpert.Location = New System.Drawing.Point(592, 16)
        Me.optExpert.Name = "optExpert"
        Me.optExpert.Size = New System.Drawing.Size(57, 18)
        Me.optExpert.TabIndex = 7
        Me.optExpert.Text = "Expert"
        Me.optExpert.UseVisualStyleBackColor = False
        '
        'optExactPhrase
        '
        Me.optExactPhrase.BackColor = System.Drawing.Color.Transparent
        Me.optExactPhrase.Location = New System.Drawing.Point(488, 16)
        Me.optExactPhrase.Name = "optExactPhrase"
        Me.optExactPhrase.Size = New System.Drawing.Size(94, 18)
        Me.optExactPhrase.TabIndex = 4
        Me.optExactPhrase.Text = "Exact Phrase"
        Me.optExactPhrase.UseVisualStyleBackColor = False
        '
        'optAnyWords
        '
        Me.optAnyWords.BackColor = System.Drawing.Color.Transparent
        Me.optAnyWords.Location = New System.Drawing.Point(400, 16)
        Me.optAnyWords.Name = "optAnyWords"
        Me.optAnyWords.Size = New System.Drawing.Size(82, 18)
        Me.optAnyWords.TabIndex = 3
        Me.optAnyWords.Text = "Any Words"
        Me.optAnyWords.UseVisualStyleBackColor = False
        '
        'optAllWords
        '
        Me.optAllWords.BackColor = System.Drawing.Color.Transparent
        Me.optAllWords.Checked = True
        Me.optAllWords.Location = New System.Drawing.Point(320, 16)
        Me.optAllWords.Name = "optAllWords"
        Me.optAllWords.Size = New System.Drawing.Size(72, 18)
        Me.optAllWords.TabIndex = 2
        Me.optAllWords.TabStop = True
        Me.optAllWords.Text = "All Words"
        Me.optAllWords.UseVisualStyleBackColor = False
        '
        'grpContext
        '
        Me.grpContext.BackColor = System.Drawing.Color.Transparent
        Me.grpContext.Controls.Add(Me.lblWordsOfContext)
        Me.grpContext.Controls.Add(Me.cboWordsOfContext)
        Me.grpContext.Location = New System.Drawing.Point(556, 72)
        Me.grpContext.Name = "grpContext"
        Me.grpContext.Size = New System.Drawing.Size(100, 44)
        Me.grpContext.TabIndex = 6
        Me.grpContext.TabStop = False
        '
        'lblWordsOfContext
        '
        Me.lblWordsOfContext.Location = New System.Drawing.Point(4, 17)
        Me.lblWordsOfContext.Name = "lblWordsOfContext"
        Me.lblWordsOfContext.Size = New System.Drawing.Size(44, 20)
        Me.lblWordsOfContext.TabIndex = 43
        Me.lblWordsOfContext.Text = "Context"
        Me.lblWordsOfContext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboWordsOfContext
        '
        Me.cboWordsOfContext.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWordsOfContext.Items.AddRange(New Object() {"5", "10", "15", "20", "25", "30", "40", "50", "75", "100", "150", "200"})
        Me.cboWordsOfContext.Location = New System.Drawing.Point(48, 18)
        Me.cboWordsOfContext.Name = "cboWordsOfContext"
        Me.cboWordsOfContext.Size = New System.Drawing.Size(48, 21)
        Me.cboWordsOfContext.TabIndex = 0
        '
        'grpAdvancedOptions
        '
        Me.grpAdvancedOptions.BackColor = System.Drawing.Color.Transparent
        Me.grpAdvancedOptions.Controls.Add(Me.cboProximity)
        Me.grpAdvancedOptions.Controls.Add(Me.lblNearWords)
        Me.grpAdvancedOptions.Controls.Add(Me.cboFuzziness)
        Me.grpAdvancedOptions.Controls.Add(Me.chkPhonic)
        Me.grpAdvancedOptions.Controls.Add(Me.chkSynonym)
        Me.grpAdvancedOptions.Controls.Add(Me.chkStemming)
        Me.grpAdvancedOptions.Controls.Add(Me.chkProximity)
        Me.grpAdvancedOptions.Controls.Add(Me.chkFuzzy)
        Me.grpAdvancedOptions.Location = New System.Drawing.Point(24, 72)
        Me.grpAdvancedOptions.Name = "grpAdvancedOptions"
        Me.grpAdvancedOptions.Size = New System.Drawing.Size(528, 44)
        Me.grpAdvancedOptions.TabIndex = 5
        Me.grpAdvancedOptions.TabStop = False
        Me.grpAdvancedOptions.Text = "Advanced Options"
        '
        'cboProximity
        '
        Me.cboProximity.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "15", "20", "25"})
        Me.cboProximity.Location = New System.Drawing.Point(57, 18)
        Me.cboProximity.MaxLength = 3
        Me.cboProximity.Name = "cboProximity"
        Me.cboProximity.Size = New System.Drawing.Size(48, 21)
        Me.cboProximity.TabIndex = 1
        Me.cboProximity.Text = "0"
        '
        'lblNearWords
        '
        Me.lblNearWords.Location = New System.Drawing.Point(112, 17)
        Me.lblNearWords.Name = "lblNearWords"
        Me.lblNearWords.Size = New System.Drawing.Size(38, 20)
        Me.lblNearWords.TabIndex = 2
        Me.lblNearWords.Text = "Words"
        Me.lblNearWords.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFuzziness
        '
        Me.cboFuzziness.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5"})
        Me.cboFuzziness.Location = New System.Drawing.Point(482, 18)
        Me.cboFuzziness.Name = "cboFuzziness"
        Me.cboFuzziness.Size = New System.Drawing.Size(40, 21)
        Me.cboFuzziness.TabIndex = 7
        Me.cboFuzziness.Text = "0"
        '
        'chkPhonic
        '
        Me.chkPhonic.Location = New System.Drawing.Point(336, 18)
        Me.chkPhonic.Name = "chkPhonic"
        Me.chkPhonic.Size = New System.Drawing.Size(60, 20)
        Me.chkPhonic.TabIndex = 5
        Me.chkPhonic.Text = "Phonic"
        '
        'chkSynonym
        '
        Me.chkSynonym.Location = New System.Drawing.Point(256, 18)
        Me.chkSynonym.Name = "chkSynonym"
        Me.chkSynonym.Size = New System.Drawing.Size(76, 20)
        Me.chkSynonym.TabIndex = 4
        Me.chkSynonym.Text = "Synonyms"
        '
        'chkStemming
        '
        Me.chkStemming.Checked = True
        Me.chkStemming.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStemming.Location = New System.Drawing.Point(174, 18)
        Me.chkStemming.Name = "chkStemming"
        Me.chkStemming.Size = New System.Drawing.Size(74, 20)
        Me.chkStemming.TabIndex = 3
        Me.chkStemming.Text = "Stemming"
        '
        'chkProximity
        '
        Me.chkProximity.Location = New System.Drawing.Point(8, 18)
        Me.chkProximity.Name = "chkProximity"
        Me.chkProximity.Size = New System.Drawing.Size(50, 20)
        Me.chkProximity.TabIndex = 0
        Me.chkProximity.Text = "Near"
        '
        'chkFuzzy
        '
        Me.chkFuzzy.Location = New System.Drawing.Point(408, 18)
        Me.chkFuzzy.Name = "chkFuzzy"
        Me.chkFuzzy.Size = New System.Drawing.Size(74, 20)
        Me.chkFuzzy.TabIndex = 6
        Me.chkFuzzy.Text = "Fuzziness"
        '
        'txtSearchTerm
        '
        Me.txtSearchTerm.Location = New System.Drawing.Point(24, 16)
        Me.txtSearchTerm.Name = "txtSearchTerm"
        Me.txtSearchTerm.Size = New System.Drawing.Size(168, 20)
        Me.txtSearchTerm.TabIndex = 0
        '
        'cmdDoSearch
        '
        Me.cmdDoSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmdDoSearch.Image = CType(resources.GetObject("cmdDoSearch.Image"), System.Drawing.Image)
        Me.cmdDoSearch.Location = New System.Drawing.Point(200, 14)
        Me.cmdDoSearch.Name = "cmdDoSearch"
        Me.cmdDoSearch.Size = New System.Drawing.Size(80, 24)
        Me.cmdDoSearch.TabIndex = 1
        Me.cmdDoSearch.UseVisualStyleBackColor = False
        '
        'cmdCancelSearch
        '
        Me.cmdCancelSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmdCancelSearch.Image = CType(resources.GetObject("cmdCancelSearch.Image"), System.Drawing.Image)
        Me.cmdCancelSearch.Location = New System.Drawing.Point(200, 14)
        Me.cmdCancelSearch.Name = "cmdCancelSearch"
        Me.cmdCancelSearch.Size = New System.Drawing.Size(80, 24)
        Me.cmdCancelSearch.TabIndex = 71
        Me.cmdCancelSearch.UseVisualStyleBackColor = False
        '
        'panSearchInstructions
        '
        Me.panSearchInstructions.Controls.Add(Me.rtfSearchHelp)
        Me.panSearchInstructions.Location = New System.Drawing.Point(0, 0)
        Me.panSearchInstructions.Name = "panSearchInstructions"
        Me.panSearchInstructions.Size = New System.Drawing.Size(968, 654)
        Me.panSearchInstructions.TabIndex = 9
        '
        'rtfSearchHelp
        '
        Me.rtfSearchHelp.BackColor = System.Drawing.Color.White
        Me.rtfSearchHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtfSearchHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.rtfSearchHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfSearchHelp.Location = New System.Drawing.Point(0, 0)
        Me.rtfSearchHelp.Name = "rtfSearchHelp"
        Me.rtfSearchHelp.ReadOnly = True
        Me.rtfSearchHelp.Size = New System.Drawing.Size(968, 654)
        Me.rtfSearchHelp.TabIndex = 0
        Me.rtfSearchHelp.Text = ""
        '
        'frmSearch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(968, 654)
        Me.Controls.Add(Me.panMainParentPanel)
        Me.Controls.Add(Me.panBottomStrip)
        Me.Controls.Add(Me.panSearchInstructions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSearch"
        Me.Tag = "SEARCH"
        Me.Text = "frmSearch"
        Me.panBottomStrip.ResumeLayout(False)
        Me.panBottomStripControls.ResumeLayout(False)
        Me.panPDFControls.ResumeLayout(False)
        Me.panPDFControls.PerformLayout()
        Me.panGoTo.ResumeLayout(False)
        Me.panGoTo.PerformLayout()
        Me.panMainParentPanel.ResumeLayout(False)
        CType(Me.ugrpHitDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ugrpHitDetails.ResumeLayout(False)
        Me.ugrpPanelHits.ResumeLayout(False)
        Me.panSearchPreview.ResumeLayout(False)
        CType(Me.AxXpdfViewer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHitDetails.ResumeLayout(False)
        Me.panOpenDocumentButton.ResumeLayout(False)
        CType(Me.ugrpSearchInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ugrpSearchInput.ResumeLayout(False)
        Me.ugrpPanelSearchInput.ResumeLayout(False)
        Me.ugrpPanelSearchInput.PerformLayout()
        CType(Me.picToggleHLIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGridHighlightColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPDFHighlightColour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpContext.ResumeLayout(False)
        Me.grpAdvancedOptions.ResumeLayout(False)
        Me.panSearchInstructions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
