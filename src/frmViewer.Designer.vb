<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panBottomStrip As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Override1 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewer))
        Me.panBottomStrip = New System.Windows.Forms.Panel
        Me.panBottomStripControls = New System.Windows.Forms.Panel
        Me.cmdHistoryForward = New System.Windows.Forms.Button
        Me.cmdHistoryBack = New System.Windows.Forms.Button
        Me.panPDFControls = New System.Windows.Forms.Panel
        Me.cmdFirstPage = New System.Windows.Forms.Button
        Me.cmdLastPage = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.cmdFwd = New System.Windows.Forms.Button
        Me.txtPgNum = New System.Windows.Forms.TextBox
        Me.panGoTo = New System.Windows.Forms.Panel
        Me.cmdGoToPage = New System.Windows.Forms.Button
        Me.txtGoTo = New System.Windows.Forms.TextBox
        Me.panFlyout = New System.Windows.Forms.Panel
        Me.utvPDFBookmarks = New Infragistics.Win.UltraWinTree.UltraTree
        Me.panDisplayArea = New System.Windows.Forms.Panel
        Me.panViewer = New System.Windows.Forms.Panel
        Me.AxXpdfViewer1 = New AxXpdfViewer.AxXpdfViewer
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.panPDFBookmarksArea = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panBottomStrip.SuspendLayout()
        Me.panBottomStripControls.SuspendLayout()
        Me.panPDFControls.SuspendLayout()
        Me.panGoTo.SuspendLayout()
        Me.panFlyout.SuspendLayout()
        CType(Me.utvPDFBookmarks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDisplayArea.SuspendLayout()
        Me.panViewer.SuspendLayout()
        CType(Me.AxXpdfViewer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panBottomStrip
        '
        Me.panBottomStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.panBottomStrip.Controls.Add(Me.panBottomStripControls)
        Me.panBottomStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottomStrip.Location = New System.Drawing.Point(0, 352)
        Me.panBottomStrip.Name = "panBottomStrip"
        Me.panBottomStrip.Size = New System.Drawing.Size(904, 24)
        Me.panBottomStrip.TabIndex = 6
        '
        'panBottomStripControls
        '
        Me.panBottomStripControls.Controls.Add(Me.cmdHistoryForward)
        Me.panBottomStripControls.Controls.Add(Me.cmdHistoryBack)
        Me.panBottomStripControls.Controls.Add(Me.panPDFControls)
        Me.panBottomStripControls.Controls.Add(Me.panGoTo)
        Me.panBottomStripControls.Location = New System.Drawing.Point(8, -1)
        Me.panBottomStripControls.Name = "panBottomStripControls"
        Me.panBottomStripControls.Size = New System.Drawing.Size(744, 24)
        Me.panBottomStripControls.TabIndex = 21
        '
        'cmdHistoryForward
        '
        Me.cmdHistoryForward.Location = New System.Drawing.Point(162, 0)
        Me.cmdHistoryForward.Name = "cmdHistoryForward"
        Me.cmdHistoryForward.Size = New System.Drawing.Size(80, 24)
        Me.cmdHistoryForward.TabIndex = 18
        Me.cmdHistoryForward.Text = "Forward"
        Me.cmdHistoryForward.UseVisualStyleBackColor = True
        '
        'cmdHistoryBack
        '
        Me.cmdHistoryBack.Location = New System.Drawing.Point(61, 0)
        Me.cmdHistoryBack.Name = "cmdHistoryBack"
        Me.cmdHistoryBack.Size = New System.Drawing.Size(80, 24)
        Me.cmdHistoryBack.TabIndex = 17
        Me.cmdHistoryBack.Text = "Back"
        Me.cmdHistoryBack.UseVisualStyleBackColor = True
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
        Me.txtPgNum.Text = "1"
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
        Me.cmdGoToPage.Location = New System.Drawing.Point(8, 0)
        Me.cmdGoToPage.Name = "cmdGoToPage"
        Me.cmdGoToPage.Size = New System.Drawing.Size(80, 24)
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
        'panFlyout
        '
        Me.panFlyout.Controls.Add(Me.utvPDFBookmarks)
        Me.panFlyout.Location = New System.Drawing.Point(352, 138)
        Me.panFlyout.Name = "panFlyout"
        Me.panFlyout.Size = New System.Drawing.Size(200, 174)
        Me.panFlyout.TabIndex = 17
        '
        'utvPDFBookmarks
        '
        Me.utvPDFBookmarks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.utvPDFBookmarks.Location = New System.Drawing.Point(0, 0)
        Me.utvPDFBookmarks.Name = "utvPDFBookmarks"
        Override1.Multiline = Infragistics.Win.DefaultableBoolean.[True]
        Override1.NodeSpacingAfter = 5
        Me.utvPDFBookmarks.Override = Override1
        Me.utvPDFBookmarks.Size = New System.Drawing.Size(200, 174)
        Me.utvPDFBookmarks.TabIndex = 0
        '
        'panDisplayArea
        '
        Me.panDisplayArea.Controls.Add(Me.panViewer)
        Me.panDisplayArea.Controls.Add(Me.Splitter1)
        Me.panDisplayArea.Controls.Add(Me.panPDFBookmarksArea)
        Me.panDisplayArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDisplayArea.Location = New System.Drawing.Point(0, 0)
        Me.panDisplayArea.Name = "panDisplayArea"
        Me.panDisplayArea.Size = New System.Drawing.Size(904, 352)
        Me.panDisplayArea.TabIndex = 18
        '
        'panViewer
        '
        Me.panViewer.Controls.Add(Me.AxXpdfViewer1)
        Me.panViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panViewer.Location = New System.Drawing.Point(203, 0)
        Me.panViewer.Name = "panViewer"
        Me.panViewer.Size = New System.Drawing.Size(701, 352)
        Me.panViewer.TabIndex = 20
        '
        'AxXpdfViewer1
        '
        Me.AxXpdfViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxXpdfViewer1.Enabled = True
        Me.AxXpdfViewer1.Location = New System.Drawing.Point(0, 0)
        Me.AxXpdfViewer1.Name = "AxXpdfViewer1"
        Me.AxXpdfViewer1.OcxState = CType(resources.GetObject("AxXpdfViewer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxXpdfViewer1.Size = New System.Drawing.Size(701, 352)
        Me.AxXpdfViewer1.TabIndex = 20
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(200, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 352)
        Me.Splitter1.TabIndex = 19
        Me.Splitter1.TabStop = False
        '
        'panPDFBookmarksArea
        '
        Me.panPDFBookmarksArea.Dock = System.Windows.Forms.DockStyle.Left
        Me.panPDFBookmarksArea.Location = New System.Drawing.Point(0, 0)
        Me.panPDFBookmarksArea.Name = "panPDFBookmarksArea"
        Me.panPDFBookmarksArea.Size = New System.Drawing.Size(200, 352)
        Me.panPDFBookmarksArea.TabIndex = 18
        '
        'frmViewer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(904, 376)
        Me.Controls.Add(Me.panFlyout)
        Me.Controls.Add(Me.panDisplayArea)
        Me.Controls.Add(Me.panBottomStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmViewer"
        Me.Text = "frmViewer"
        Me.panBottomStrip.ResumeLayout(False)
        Me.panBottomStripControls.ResumeLayout(False)
        Me.panPDFControls.ResumeLayout(False)
        Me.panPDFControls.PerformLayout()
        Me.panGoTo.ResumeLayout(False)
        Me.panGoTo.PerformLayout()
        Me.panFlyout.ResumeLayout(False)
        CType(Me.utvPDFBookmarks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDisplayArea.ResumeLayout(False)
        Me.panViewer.ResumeLayout(False)
        CType(Me.AxXpdfViewer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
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
    Friend WithEvents utvPDFBookmarks As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents panFlyout As System.Windows.Forms.Panel
    Friend WithEvents panDisplayArea As System.Windows.Forms.Panel
    Friend WithEvents panPDFBookmarksArea As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents panViewer As System.Windows.Forms.Panel
    Friend WithEvents AxXpdfViewer1 As AxXpdfViewer.AxXpdfViewer
    Friend WithEvents cmdHistoryBack As System.Windows.Forms.Button
    Friend WithEvents cmdHistoryForward As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
