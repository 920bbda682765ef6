' Shows a PDF in an Xpdf ActiveX viewer with a bookmark tree beside it, and handles page
' navigation, hand-tool drag scrolling and the flyout bookmark panel. Page numbering, navigation
' history, rectangle selection and open-book tracking are passed to the clsEbookLogic object
' assigned through LogicClass, which must be set before the viewer raises events. The page box and
' Go-to box convert between the viewer's physical page index and the book's printed numbering
' using the page-one position from the logic class. SelectRectMode switches the mouse from drag
' scrolling to rectangle selection. The flyout width is kept in m_intTreeWidth so it can be
' restored after hiding.
Imports Infragistics.Win.UltraWinTree

Public Class frmViewer
    Private mobjParentForm As frmMain
    Private m_objLogicClass As clsEbookLogic

    Private m_strDocZoom As String
    Private m_intDocRotate As Integer
    Private m_boolMouseDown As Boolean
    Private m_dblMouseX As Double
    Private m_dblMouseY As Double
    ''' <summary>
    ''' Effective page rotation in degrees (page rotation plus viewer rotation, mod 360), which
    ''' picks the scroll direction while dragging.
    ''' </summary>
    Private m_iRot As Integer

    Private m_boolSelectRectMode As Boolean

    Private m_boolAddingNewPage As Boolean
    Private m_boolShowingFlyout As Boolean
    ''' <summary>
    ''' Bookmark panel width saved by HideFlyout and reused by OpenFlyout and ShowFlyout.
    ''' </summary>
    Private m_intTreeWidth As Integer

    ''' <summary>
    ''' Stays False until Load finishes, so the first width set on the bookmarks panel does not
    ''' write back to g_intTOCWidth.
    ''' </summary>
    Private m_boolLoaded As Boolean = False

    Private Sub AxXpdfViewer1_linkClick(ByVal sender As Object, ByVal e As AxXpdfViewer.IXpdfViewerEvents_linkClickEvent) Handles AxXpdfViewer1.linkClick
        Try
            Dim objSenderViewer As AxXpdfViewer.AxXpdfViewer = sender

            ' Internal "goto" links are left alone; any other link type turns hyperlinks off on
            ' the viewer that raised the event.
            If e.linkType = "goto" Then
                Exit Sub
            End If

            objSenderViewer.enableHyperlinks = False

        Catch ex As Exception

        End Try
    End Sub
    Private Sub AxXpdfViewer1_pageChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxXpdfViewer1.pageChange
        Try
            Dim objAxXpdfViewer1 As AxXpdfViewer.AxXpdfViewer = CType(sender, AxXpdfViewer.AxXpdfViewer)

            UpdatePageNumber(objAxXpdfViewer1)

            ' History navigation sets IsHistoryPageChange, so pages reached through back or
            ' forward are not pushed onto the history again.
            If Not m_objLogicClass.IsHistoryPageChange Then
                m_objLogicClass.AddHistoryPage()
            End If

            ' use the current page and viewer mode to fix rotation if it is wrong <-sometimes it skips 90 degrees on us
            m_iRot = (objAxXpdfViewer1.getPageRotation(objAxXpdfViewer1.currentPage) + objAxXpdfViewer1.rotate) Mod 360
        Catch ex As Exception

        End Try
    End Sub
    Private Sub AxXpdfViewer1_selectDone(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxXpdfViewer1.selectDone
        ' The logic class reads the rectangle the user just finished selecting.
        m_objLogicClass.SetRectangleCoords()
    End Sub

#Region "Drag (hand-tool) scrolling"
    Private Sub AxXpdfViewer1_MouseDownEvent(ByVal sender As System.Object, ByVal e As AxXpdfViewer.IXpdfViewerEvents_MouseDownEvent) Handles AxXpdfViewer1.MouseDownEvent
        ' In rectangle-select mode the mouse belongs to the viewer's selection, so no drag state
        ' is recorded.
        If m_boolSelectRectMode Then
            Exit Sub
        End If

        m_boolMouseDown = True
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        m_dblMouseX = e.x
        m_dblMouseY = e.y
    End Sub
    Private Sub AxXpdfViewer1_MouseUpEvent(ByVal sender As System.Object, ByVal e As AxXpdfViewer.IXpdfViewerEvents_MouseUpEvent) Handles AxXpdfViewer1.MouseUpEvent
        If m_boolSelectRectMode Then
            Exit Sub
        End If

        m_boolMouseDown = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Coordinates are cleared here and in Leave; the next drag starts again from MouseDown's
        ' position.
        m_dblMouseX = 0
        m_dblMouseY = 0
    End Sub

    Private Sub AxXpdfViewer1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxXpdfViewer1.Leave
        m_boolMouseDown = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        m_dblMouseX = 0
        m_dblMouseY = 0
    End Sub

    Private Sub AxXpdfViewer1_MouseMoveEvent(ByVal sender As System.Object, ByVal e As AxXpdfViewer.IXpdfViewerEvents_MouseMoveEvent) Handles AxXpdfViewer1.MouseMoveEvent
        Dim intDiffX As Integer
        Dim intDiffY As Integer


        ' Focus is taken on every move, even in select mode, because this runs before the
        ' select-mode check.
        With AxXpdfViewer1
            If .Focused = False Then
                .Focus()
            End If
        End With


        If m_boolSelectRectMode Then
            Exit Sub
        End If

        ' Drag state comes from the button reported with each move, so a missed MouseUp is
        ' corrected as soon as a move arrives without button value 1.
        If e.button <> 1 Then
            m_boolMouseDown = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Else
            m_boolMouseDown = True
            Me.Cursor = System.Windows.Forms.Cursors.Hand
        End If

        If m_boolMouseDown Then
            ' Deltas are last point minus current on both axes, so the content follows the hand.
            intDiffX = m_dblMouseX - e.x
            intDiffY = m_dblMouseY - e.y

            ' The deltas are in screen axes, so they are rotated into page axes. At 0 degrees,
            ' moving the mouse 10 pixels left gives intDiffX = 10 and scrollBy(10, 0). At 90
            ' degrees the same move becomes scrollBy(0, 10), and at 180 it becomes scrollBy(-10,
            ' 0). Any value other than 90, 180 or 270 scrolls unrotated.
            m_iRot = (AxXpdfViewer1.getPageRotation(AxXpdfViewer1.currentPage) + AxXpdfViewer1.rotate) Mod 360

            Select Case m_iRot
                Case 270
                    AxXpdfViewer1.scrollBy(intDiffY, -intDiffX)
                Case 180
                    AxXpdfViewer1.scrollBy(-intDiffX, -intDiffY)
                Case 90
                    AxXpdfViewer1.scrollBy(-intDiffY, intDiffX)
                Case Else
                    AxXpdfViewer1.scrollBy(intDiffX, intDiffY)
            End Select
            ' The current point becomes the new reference, so each move scrolls only by the
            ' distance since the previous event.
            m_dblMouseX = e.x
            m_dblMouseY = e.y

        End If

    End Sub

    Private Sub AxXpdfViewer1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxXpdfViewer1.LostFocus
        m_boolMouseDown = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

#End Region


    Private Sub frmViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AxXpdfViewer1.enableMouseEvents = True
        AxXpdfViewer1.enableMouseMoveEvents = True
        AxXpdfViewer1.enableMouseBtnEvents = &H7FFF 'enable all mouse buttons
        AxXpdfViewer1.continuousMode = True

        ' This raises panPDFBookmarksArea_Resize while m_boolLoaded is still False, so the global
        ' width is read here but not written back.
        panPDFBookmarksArea.Width = g_intTOCWidth
        m_boolLoaded = True
    End Sub

    Private Sub utvPDFBookmarks_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles utvPDFBookmarks.Resize
        Try
            Dim objUltraTree As Infragistics.Win.UltraWinTree.UltraTree = sender

            ' Resizes caused while a page is being added, or while the form is minimized, do not
            ' recalculate label widths.
            If m_boolAddingNewPage Then
                Exit Sub
            End If

            If Me.WindowState = FormWindowState.Minimized Then
                Exit Sub
            End If

            If Not m_objLogicClass Is Nothing Then
                If m_objLogicClass.IsTreeVisible Then
                    m_objLogicClass.SetMaxLabelWidth(objUltraTree)
                    ' Applied after the logic class call, this sets the label width to the tree
                    ' width minus two indents. For example, a width of 200 with an indent of 19
                    ' gives 162.
                    objUltraTree.Override.MaxLabelWidth = objUltraTree.Width - (objUltraTree.Indent * 2)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub utvPDFBookmarks_AfterSelect(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles utvPDFBookmarks.AfterSelect
        Dim intGotoPage As Integer
        Dim objBookmarkData As clsBookmarkData

        Try
            If e.NewSelections.Count = 0 Then
                Exit Sub
            End If

            ' Only nodes whose Tag holds a clsBookmarkData are targets; nodes without a Tag are
            ' ignored.
            If e.NewSelections(0).Tag Is Nothing Then
                Exit Sub
            End If

            objBookmarkData = CType(e.NewSelections(0).Tag, clsBookmarkData)
            intGotoPage = objBookmarkData.iPage

            With AxXpdfViewer1
                ' Changing currentPage raises pageChange, which updates the page box and history.
                .currentPage = intGotoPage
            End With

        Catch ex As Exception
            MsgBox("Error in TreeView_AfterSelect" & vbNewLine & ex.Message)
        End Try

    End Sub
    Private Sub utvPDFBookmarks_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles utvPDFBookmarks.MouseMove
        Try
            Dim objUltraTree As Infragistics.Win.UltraWinTree.UltraTree = sender
            objUltraTree.Focus()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmdCloseBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub frmViewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'resize the options
        panBottomStripControls.Left = (panBottomStrip.Width / 2) - (panBottomStripControls.Width / 2)
    End Sub
    Private Sub frmViewer_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' The form's Tag is the key under which the logic class tracks this open book. It is
        ' removed first, before the logic class reopens the last viewed window.
        m_objLogicClass.RemoveMeFromOpenBooks(Me.Tag)
        m_objLogicClass.OpenLastViewedWindow()
    End Sub
    Private Sub cmdGoToPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoToPage.Click
        Try
            GoToPage()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmdFwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFwd.Click
        Try

            With AxXpdfViewer1
                .gotoNextPage()
            End With

        Catch ex As Exception
            MsgBox("Error in cmdFwd_Click: " & vbNewLine & ex.Message)
        End Try
    End Sub
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Try

            With AxXpdfViewer1
                .gotoPreviousPage()
            End With

        Catch ex As Exception
            MsgBox("Error in cmdBack_Click: " & vbNewLine & ex.Message)
        End Try
    End Sub
    Private Sub cmdFirstPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFirstPage.Click
        Try
            With AxXpdfViewer1
                If Not AxXpdfViewer1 Is Nothing Then
                    .gotoFirstPage()
                End If
            End With

        Catch ex As Exception
            MsgBox("Error in cmdFirstPage_Click: " & vbNewLine & ex.Message)
        End Try
    End Sub
    Private Sub cmdLastPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLastPage.Click
        Try
            With AxXpdfViewer1
                If Not AxXpdfViewer1 Is Nothing Then
                    .gotoLastPage()
                End If
            End With

        Catch ex As Exception
            MsgBox("Error in cmdLastPage_Click: " & vbNewLine & ex.Message)
        End Try
    End Sub
    Private Sub panPDFBookmarksArea_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panPDFBookmarksArea.Paint

        If m_boolShowingFlyout Then
            ' While the flyout is showing, it is placed over the display area at the bookmarks
            ' panel's size on every repaint and resize.
            panFlyout.Location = panDisplayArea.Location
            panFlyout.Size = panPDFBookmarksArea.Size
            panFlyout.Visible = True
        End If

    End Sub
    Private Sub panPDFBookmarksArea_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles panPDFBookmarksArea.Resize

        If m_boolShowingFlyout Then
            panFlyout.Location = panDisplayArea.Location
            panFlyout.Size = panPDFBookmarksArea.Size
            panFlyout.Visible = True
        End If

        ' User changes to the panel width after loading are saved to the global, so later viewers
        ' open at the same width.
        If m_boolLoaded = True Then
            g_intTOCWidth = panPDFBookmarksArea.Width
        End If

    End Sub
    Private Sub frmViewer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
    End Sub
    Private Sub txtGoTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGoTo.GotFocus
        ' While the Go-to box has focus, Enter clicks cmdGoToPage; the setting is removed when the
        ' box loses focus.
        Me.AcceptButton = cmdGoToPage
    End Sub
    Private Sub txtGoTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGoTo.LostFocus
        Me.AcceptButton = Nothing
    End Sub

    Private Sub cmdHistoryBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHistoryBack.Click
        m_objLogicClass.HistoryBack()

    End Sub
    Private Sub cmdHistoryForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHistoryForward.Click
        m_objLogicClass.HistoryForward()

    End Sub

    Friend Property LogicClass() As clsEbookLogic
        Get
            Return m_objLogicClass
        End Get
        Set(ByVal value As clsEbookLogic)
            m_objLogicClass = value
        End Set
    End Property
    Friend Property SetParentForm() As frmMain
        Get
            Return mobjParentForm
        End Get
        Set(ByVal Value As frmMain)
            mobjParentForm = Value
        End Set
    End Property

    Friend Property SelectRectMode() As Boolean
        Get
            Return m_boolSelectRectMode
        End Get
        Set(ByVal value As Boolean)
            m_boolSelectRectMode = value
        End Set
    End Property
    Friend ReadOnly Property BookmarksShowing() As Boolean
        Get
            Return m_boolShowingFlyout
        End Get
    End Property

    Friend Sub LoadPDF(ByVal strFilename As String, ByVal strP As String)
        ' Refreshes the page box right away, before any pageChange event.
        AxXpdfViewer1.loadFileWithPassword(strFilename, strP)
        UpdatePageNumber(AxXpdfViewer1)

    End Sub
    Private Sub SetupTreeAppearance(ByVal objTree As Infragistics.Win.UltraWinTree.UltraTree)
        With objTree
            .Override.NodeSpacingAfter = 3
            .Override.NodeSpacingBefore = 2
            .Override.Multiline = Infragistics.Win.DefaultableBoolean.True
            .Override.NodeAppearance.FontData.Name = "Verdana"
            .Override.NodeAppearance.FontData.SizeInPoints = 10
            .Override.NodeAppearance.TextVAlign = Infragistics.Win.VAlign.Top
        End With
    End Sub

    ''' <summary>
    ''' Builds the page box text from the viewer's 1-based page index and the page-one position.
    ''' With page one at viewer page 5 and 100 pages, the total is 100 - 4 = 96. Viewer page 7 shows
    ''' the display number plus " of 96", while viewer page 3 (before page one) shows only the
    ''' display number. A negative position is subtracted directly: -2 gives a total of 102.
    ''' </summary>
    Private Sub UpdatePageNumber(ByVal objViewer As AxXpdfViewer.AxXpdfViewer)
        Dim intGoto As Integer
        Dim intViewerPageCount As Integer
        Dim intPageOnePos As Integer
        Dim strDispPgNum As String

        Try
            intGoto = objViewer.currentPage
            intViewerPageCount = objViewer.numPages

            intPageOnePos = m_objLogicClass.GetPageOnePosFromViewer(Me)
            strDispPgNum = m_objLogicClass.GetDisplayPageNum(intGoto, intPageOnePos, True)

            If intPageOnePos < 0 Then
                intViewerPageCount = intViewerPageCount - intPageOnePos
            Else
                intViewerPageCount = intViewerPageCount - ((intPageOnePos) - 1)
            End If

            ' intGoto is adjusted here but not used after this point; only the text assignment
            ' matters.
            If intGoto >= intPageOnePos Then
                intGoto = intGoto - intPageOnePos
                txtPgNum.Text = strDispPgNum & " of " & intViewerPageCount
            Else
                txtPgNum.Text = strDispPgNum
            End If

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Reads txtGoTo as an Arabic number, or as a leading run of the letters i, v and x, and moves
    ''' to the matching physical page. Unsupported input only refreshes the page box, and the Go-to
    ''' box is cleared when the method finishes.
    ''' </summary>
    Private Sub GoToPage()
        Dim strGoTo As String
        Dim i As Integer
        Dim intPageOnePos As Integer
        Dim intGoto As Integer
        Dim strRoman As String

        Try
            strGoTo = txtGoTo.Text
            With AxXpdfViewer1
                intPageOnePos = m_objLogicClass.GetPageOnePosFromViewer(Me)

                ' Val reads leading digits, so "12abc" counts as 12, while text, "0" and negative
                ' numbers fall through to the Roman branch.
                If Val(strGoTo) > 0 Then 'arabic number
                    If intPageOnePos < 0 Then
                        ' Converts a printed number to a viewer page. With page one at 5, typing
                        ' 10 gives 10 + 5 - 1 = 14. With a position of -2, typing 10 gives 8.
                        intGoto = CInt(Val(strGoTo)) + intPageOnePos
                    Else
                        intGoto = CInt(Val(strGoTo)) + (intPageOnePos) - 1
                    End If

                    ' The target must be within the document and not before page one.
                    If intGoto >= intPageOnePos AndAlso intGoto > 0 AndAlso intGoto <= .numPages Then
                        .currentPage = intGoto
                        UpdatePageNumber(AxXpdfViewer1)
                    Else 'error
                        If intPageOnePos < 0 Then
                            ' The error reverses the conversion so the user sees the number they
                            ' typed: 8 - (-2) = 10, or 14 - 5 + 1 = 10.
                            MessageBox.Show("There is no page numbered '" & (intGoto - intPageOnePos) & "' in this document", "No Such Page", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("There is no page numbered '" & (intGoto - intPageOnePos + 1) & "' in this document", "No Such Page", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        UpdatePageNumber(AxXpdfViewer1)
                    End If
                Else
                    ' Only input that starts with i, v or x in either case is treated as Roman;
                    ' any other input is ignored.
                    If strGoTo.StartsWith("i") OrElse strGoTo.StartsWith("I") OrElse _
                       strGoTo.ToUpper.StartsWith("V") OrElse _
                       strGoTo.ToUpper.StartsWith("X") Then

                        strRoman = ""
                        ' Collects the leading run of Roman letters and stops at the first other
                        ' character, so "iv-2" becomes "iv".
                        For i = 0 To strGoTo.Length - 1
                            If strGoTo.Substring(i, 1) <> "i" AndAlso _
                                strGoTo.Substring(i, 1) <> "I" AndAlso _
                                strGoTo.Substring(i, 1).ToUpper <> "V" AndAlso _
                                strGoTo.Substring(i, 1).ToUpper <> "X" Then

                                Exit For
                            End If
                            strRoman = strRoman & strGoTo.Substring(i, 1)
                        Next

                        intGoto = m_objLogicClass.RomanToArabic(strRoman)

                        ' Roman numbers must land before page one. If RomanToArabic returns 4 and
                        ' page one is viewer page 5, viewer page 4 is shown. With page one at 1 or
                        ' earlier, no Roman input is accepted.
                        If intGoto >= 1 AndAlso intGoto < intPageOnePos Then
                            .currentPage = intGoto
                            UpdatePageNumber(AxXpdfViewer1)

                        Else 'error
                            MessageBox.Show("There is no page numbered '" & strRoman & "' in this document", "No Such Page", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            UpdatePageNumber(AxXpdfViewer1)
                        End If
                    Else
                        UpdatePageNumber(AxXpdfViewer1)
                    End If
                End If

            End With
            txtGoTo.Text = ""
        Catch ex As Exception
            MessageBox.Show("Error in GoToPage" & vbNewLine & ex.Message, "Error in GoToPage", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub CloseFlyout()
        Try
            Dim intDeduct As Integer
            intDeduct = m_intTreeWidth / 120

            m_boolShowingFlyout = False
            ' Collapses the flyout at once; unlike OpenFlyout, there is no animation.
            utvPDFBookmarks.Scrollable = Scrollbar.None
            panFlyout.Width = 0
            ' The splitter is enabled only while the flyout is open.
            Splitter1.Enabled = False

        Catch ex As Exception

        End Try


    End Sub
    Private Sub OpenFlyout()
        Try

            Dim i As Integer
            Dim intIncrement As Integer
            ' Grows the flyout in 41 steps of one fortieth of the target width, repainting after
            ' each step to animate it. Scrollbars are hidden during the animation. Integer
            ' rounding and the extra step mean the sum differs from the target, so the width is
            ' then set exactly: a target of 200 gives steps of 5.
            intIncrement = m_intTreeWidth / 40

            utvPDFBookmarks.Scrollable = Scrollbar.None
            For i = 0 To 40
                panFlyout.Width += intIncrement
                panFlyout.Refresh()
            Next

            panFlyout.Width = m_intTreeWidth
            utvPDFBookmarks.Scrollable = Scrollbar.Both
            Splitter1.Enabled = True

            m_boolShowingFlyout = True

        Catch ex As Exception

        End Try


    End Sub
    Friend Sub EnableTOC()
        ' Gives the bookmarks area a fixed 200 width, then animates the flyout to m_intTreeWidth.
        panPDFBookmarksArea.Width = 200
        OpenFlyout()


    End Sub
    Friend Sub DisableTOC()
        panPDFBookmarksArea.Width = 0
        ' The "NO_TREE" Tag marks the tree as disabled for this document.
        utvPDFBookmarks.Tag = "NO_TREE"
        m_boolShowingFlyout = False
        panFlyout.Visible = False
        CloseFlyout()
    End Sub
    Friend Sub ShowFlyout()
        Try
            OpenFlyout()
            ' The panel width is restored after the animation; resizing it also places the flyout
            ' over the display area, because the flag is set.
            panPDFBookmarksArea.Width = m_intTreeWidth
            m_boolShowingFlyout = True
            panPDFBookmarksArea.Refresh()

        Catch ex As Exception

        End Try

    End Sub
    Friend Sub HideFlyout()
        Try
            m_boolShowingFlyout = False

            ' The current width is saved before collapsing, so the next ShowFlyout reopens at the
            ' same size.
            m_intTreeWidth = panPDFBookmarksArea.Width
            panPDFBookmarksArea.Width = 0
            CloseFlyout()
            Me.Refresh()

        Catch ex As Exception

        End Try

    End Sub
End Class
