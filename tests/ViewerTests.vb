Imports System.Linq
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The viewer jobs of clsEbookLogic, behind the copy-protection check: each is started
''' where the program starts it (frmViewer's buttons, page box and bookmark tree, or the
''' clsEbookLogic call of frmMain's toolbar handler).
''' </summary>
Public Class ViewerTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the main window that OpenA makes. Tests that only call clsEbookLogic methods directly
    ''' never set it, which is why Dispose checks it for Nothing.
    ''' </summary>
    Private m_frmMain As frmMain
    ''' <summary>
    ''' MakeMainForm hands this logic object to the main window and calls its init. Each test calls
    ''' OpenBook, zoom, find and the other jobs on it directly, the way frmMain's toolbar handler
    ''' would.
    ''' </summary>
    Private m_objLogic As New clsEbookLogic

    ' Six pages, printed page one on the third; an outline of three bookmarks.
    Private Function BookA() As TestDoc
        ' PageOnePos 3 makes PDF page 3 the printed page 1. PDF pages 1 and 2 are labelled i and
        ' ii, and pages 3 to 6 are 1 to 4. For example, PDF page 5 shows as 5 - 3 + 1 = "3 of 4".
        Dim objDoc As New TestDoc With {.Key = "K-A", .Title = "Book A", .FileName = "A.pdf", .PageOnePos = 3,
            .Pages = {"Title page", "Preface", "Chapter one mooring lines", "Bollards", "Winch mooring", "Index"}}
        ' Each entry is a title and a PDF page. MakePdf turns every entry into a top-level
        ' bookmark with a FitPage destination, so the tree has no child nodes.
        objDoc.Outline.Add(("Preface", 2))
        objDoc.Outline.Add(("Chapter one", 3))
        objDoc.Outline.Add(("Winches", 5))
        Return objDoc
    End Function

    ''' <summary>
    ''' Book B has neither an outline nor copy permission, so its catalogue line carries False. It
    ''' is the document that shows the closed bookmark pane and the cleared copy flag.
    ''' </summary>
    Private Function BookB() As TestDoc
        Return New TestDoc With {.Key = "K-B", .Title = "Book B", .FileName = "B.pdf", .CopyAllowed = False, .Pages = {"Other one", "Other two"}}
    End Function

    ' Starts the program on books A and B and opens A at its first page.
    Private Function OpenA() As frmViewer
        ' MakeBook writes A.pdf, B.pdf and Properties.txt to a fresh temporary folder and sets
        ' gPath. This has to come before the main form is made, so that init finds the book.
        MakeBook(BookA(), BookB())
        m_frmMain = MakeMainForm(m_objLogic)
        m_objLogic.OpenBook("K-A", 1)
        Pump()
        Return Viewer("K-A")
    End Function

    Private Function Viewer(ByVal strKey As String) As frmViewer
        ' Viewers live as children of panMain, each tagged with its node key. Single fails when
        ' there is no match or more than one, so every lookup also checks that a document has not
        ' been opened twice.
        Return m_frmMain.panMain.Controls.OfType(Of frmViewer)().Single(Function(f) CStr(f.Tag) = strKey)
    End Function

    Private Function IsAtFront(ByVal frm As Form) As Boolean
        ' Child index 0 is the front of the panel's z-order, which is the viewer the user sees.
        Return m_frmMain.panMain.Controls.GetChildIndex(frm) = 0
    End Function

    Private Function Tool(ByVal strKey As String) As ToolBase
        Return m_frmMain.UltraToolbarsManager1.Tools(strKey)
    End Function

    ''' <summary>
    ''' This fills the go-to box and clicks the button, so the viewer's own click handler does the
    ''' parsing, just as when a user types a page.
    ''' </summary>
    Private Sub TypePage(ByVal frm As frmViewer, ByVal strPage As String)
        frm.txtGoTo.Text = strPage
        frm.cmdGoToPage.PerformClick()
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test. The dialog timer is stopped before the form is disposed so
    ''' that it does not tick on a closed window.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopAnsweringDialogs()
        If m_frmMain IsNot Nothing Then m_frmMain.Dispose()
    End Sub

    ''' <summary>
    ''' The opening checks cover the embedded, filled, non-top-level viewer and the outline read
    ''' back from the PDF. The third node, "Winches", carries PDF page 5 and bookmark number 3, so
    ''' bookmarks are counted from one.
    ''' </summary>
    <Fact>
    Public Sub OpenBookShowsTheDocumentInsideTheMainWindowWithItsOutline()
        Dim frm As frmViewer = OpenA()

        Assert.False(frm.TopLevel)
        Assert.Equal(DockStyle.Fill, frm.Dock)
        Assert.Same(m_frmMain, frm.SetParentForm)
        Assert.Equal(6, frm.AxXpdfViewer1.numPages)
        Assert.Equal({"Preface", "Chapter one", "Winches"}, Enumerable.Range(0, 3).Select(Function(i) frm.utvPDFBookmarks.Nodes(i).Text))
        Dim objData As clsBookmarkData = CType(frm.utvPDFBookmarks.Nodes(2).Tag, clsBookmarkData)
        Assert.Equal(5, objData.iPage)
        Assert.Equal(3, objData.iBookmark)
        Assert.True(frm.BookmarksShowing)
        Assert.True(CType(Tool("Bookmarks"), StateButtonTool).Checked)

        ' A second open of the document brings the same window at the page asked.
        m_objLogic.OpenBook("K-B", 1)
        ' Opening A again after B must reuse A's window, since the viewer count stays at 2. It
        ' must bring that window to the front at PDF page 4.
        m_objLogic.OpenBook("K-A", 4)
        Assert.Equal(2, m_frmMain.panMain.Controls.OfType(Of frmViewer)().Count())
        Assert.True(IsAtFront(frm))
        Assert.Equal(4, frm.AxXpdfViewer1.currentPage)
        Assert.True(g_boolCopyAllowed)
    End Sub

    <Fact>
    Public Sub ADocumentWithoutOutlineOpensWithTheBookmarkPaneClosed()
        OpenA()
        ' The shared table-of-contents width is taken before B opens. Opening a document without
        ' an outline must close the pane without changing that width.
        Dim intWidth As Integer = g_intTOCWidth
        m_objLogic.OpenBook("K-B", 1)
        Dim frm As frmViewer = Viewer("K-B")

        Assert.False(frm.BookmarksShowing)
        ' "NO_TREE" is the tag the program leaves on a bookmark tree that has no entries.
        Assert.Equal("NO_TREE", CStr(frm.utvPDFBookmarks.Tag))
        Assert.False(CType(Tool("Bookmarks"), StateButtonTool).Checked)
        Assert.Equal(intWidth, g_intTOCWidth)
        Assert.False(g_boolCopyAllowed)
    End Sub

    <Fact>
    Public Sub PageButtonsShowThePrintedPageLabel()
        Dim frm As frmViewer = OpenA()
        ' PDF page 1 lies before page one, so it is shown as the roman "i". The last PDF page is
        ' 6, which reads 6 - 3 + 1 = "4 of 4", and one page back reads "3 of 4".
        Assert.Equal("i", frm.txtPgNum.Text)

        frm.cmdFwd.PerformClick()
        Assert.Equal("ii", frm.txtPgNum.Text)
        frm.cmdLastPage.PerformClick()
        Assert.Equal("4 of 4", frm.txtPgNum.Text)
        frm.cmdBack.PerformClick()
        Assert.Equal("3 of 4", frm.txtPgNum.Text)
        frm.cmdFirstPage.PerformClick()
        Assert.Equal(1, frm.AxXpdfViewer1.currentPage)
    End Sub

    <Fact>
    Public Sub DisplayPageNumIsRomanBeforePageOneAndCountsFromIt()
        ' The arguments are the PDF page, the page-one position and lowercase roman or not. Pages
        ' before the position give the PDF page in roman, so 4 gives "iv" or "IV". From the
        ' position on, the count is page - position + 1, so 22 with position 11 gives "12". The
        ' last two rows pin the results for positions of zero and below.
        Assert.Equal("iv", m_objLogic.GetDisplayPageNum(4, 11, True))
        Assert.Equal("IV", m_objLogic.GetDisplayPageNum(4, 11, False))
        Assert.Equal("1", m_objLogic.GetDisplayPageNum(11, 11, True))
        Assert.Equal("12", m_objLogic.GetDisplayPageNum(22, 11, True))
        Assert.Equal("2", m_objLogic.GetDisplayPageNum(1, 0, True))
        Assert.Equal("5", m_objLogic.GetDisplayPageNum(3, -2, True))
    End Sub

    <Fact>
    Public Sub RomanToArabicReadsNumeralsInEitherCase()
        ' A badly formed numeral ("iiii"), a word that is not a numeral, and an empty string all
        ' give 0.
        Assert.Equal(14, m_objLogic.RomanToArabic("xiv"))
        Assert.Equal(9, m_objLogic.RomanToArabic("IX"))
        Assert.Equal(0, m_objLogic.RomanToArabic("iiii"))
        Assert.Equal(0, m_objLogic.RomanToArabic("page"))
        Assert.Equal(0, m_objLogic.RomanToArabic(""))
    End Sub

    <Fact>
    Public Sub GoToPageTakesArabicAndRomanLabels()
        Dim frm As frmViewer = OpenA()

        ' Typed labels count from page one, so "3" with PageOnePos 3 reaches PDF page 3 + 3 - 1 =
        ' 5. The roman "II" reaches PDF page 2. After the jump the go-to box is emptied.
        TypePage(frm, "3")
        Assert.Equal(5, frm.AxXpdfViewer1.currentPage)
        Assert.Equal("3 of 4", frm.txtPgNum.Text)
        TypePage(frm, "II")
        Assert.Equal(2, frm.AxXpdfViewer1.currentPage)
        Assert.Equal("", frm.txtGoTo.Text)
    End Sub

    <Fact>
    Public Sub GoToAPageThatDoesNotExistSaysNoSuchPage()
        Dim frm As frmViewer = OpenA()
        DialogLog.Clear()
        ' The message box would block the click. A 50 ms timer therefore closes it with OK and
        ' logs its caption and texts in DialogLog.
        AnswerDialogs(DialogResult.OK)

        TypePage(frm, "9")

        ' Book A's printed pages run only to 4, so "9" is reported in the message and the viewer
        ' stays on page 1.
        Assert.Contains(DialogLog, Function(s) s.Contains("No Such Page") AndAlso s.Contains("'9'"))
        Assert.Equal(1, frm.AxXpdfViewer1.currentPage)
    End Sub

    <Fact>
    Public Sub HistoryGoesBackAndForwardAcrossDocuments()
        ' Visits run A1, A2, A3, then B2. Going back twice reaches A3 and then A2, and going
        ' forward twice returns to B2.
        Dim frmA As frmViewer = OpenA()
        frmA.cmdFwd.PerformClick()
        frmA.cmdFwd.PerformClick()
        m_objLogic.OpenBook("K-B", 2)
        Dim frmB As frmViewer = Viewer("K-B")

        frmB.cmdHistoryBack.PerformClick()
        Assert.True(IsAtFront(frmA))
        Assert.Equal(3, frmA.AxXpdfViewer1.currentPage)
        frmA.cmdHistoryBack.PerformClick()
        Assert.Equal(2, frmA.AxXpdfViewer1.currentPage)
        frmA.cmdHistoryForward.PerformClick()
        frmA.cmdHistoryForward.PerformClick()
        Assert.True(IsAtFront(frmB))
        Assert.Equal(2, frmB.AxXpdfViewer1.currentPage)

        ' A new page after going back drops the entries ahead.
        frmB.cmdHistoryBack.PerformClick()
        ' Going back from B2 reaches A3, and a new visit to A6 discards B2, the entry ahead.
        ' Forward then has nothing to move to, so A stays in front at page 6.
        frmA.cmdLastPage.PerformClick()
        frmA.cmdHistoryForward.PerformClick()
        Assert.True(IsAtFront(frmA))
        Assert.Equal(6, frmA.AxXpdfViewer1.currentPage)
    End Sub

    <Fact>
    Public Sub ClosingAViewerBringsBackTheLastViewedWindow()
        ' After B closes, A comes back to the front. Because A has an outline, the Bookmarks
        ' toolbar button is checked again.
        Dim frmA As frmViewer = OpenA()
        m_objLogic.OpenBook("K-B", 1)

        Viewer("K-B").Close()
        Pump()

        Assert.Single(m_frmMain.panMain.Controls.OfType(Of frmViewer)())
        Assert.True(IsAtFront(frmA))
        Assert.True(CType(Tool("Bookmarks"), StateButtonTool).Checked)
    End Sub

    <Fact>
    Public Sub ZoomStepsThroughTheZoomListAndSetsFitModes()
        Dim frm As frmViewer = OpenA()
        Dim cboZoom As ComboBoxTool = CType(Tool("ZoomPercentage"), ComboBoxTool)

        ' Zoom steps through the toolbar's list, and the combo box follows the viewer. SetDocZoom
        ' passes a negative fit-mode value to the viewer unchanged.
        m_objLogic.ZoomIn()
        Assert.Equal(150, frm.AxXpdfViewer1.zoom)
        Assert.Equal("150%", cboZoom.ValueList.SelectedItem.DisplayText)
        m_objLogic.ZoomOut()
        m_objLogic.ZoomOut()
        Assert.Equal(75, frm.AxXpdfViewer1.zoom)
        m_objLogic.SetDocZoom(-2)
        Assert.Equal(-2, frm.AxXpdfViewer1.zoom)
    End Sub

    <Fact>
    Public Sub RotateTurnsTheViewerByQuarters()
        Dim frm As frmViewer = OpenA()

        ' A quarter turn clockwise from 0 gives 90. Two anticlockwise quarter turns go from 90 to
        ' 0 and then wrap to 270.
        m_objLogic.DocRotateCW()
        Assert.Equal(90, frm.AxXpdfViewer1.rotate)
        m_objLogic.DocRotateAntiCW()
        m_objLogic.DocRotateAntiCW()
        Assert.Equal(270, frm.AxXpdfViewer1.rotate)
        m_objLogic.SetDocRotate(180)
        Assert.Equal(180, frm.AxXpdfViewer1.rotate)
    End Sub

    <Fact>
    Public Sub SelectAreaMarksARectangleThatZoomToSelectionFills()
        Dim frm As frmViewer = OpenA()
        ' The toolbar button is checked before SelectArea runs, as a user's click would leave it.
        CType(Tool("SelectArea"), StateButtonTool).Checked = True

        m_objLogic.SelectArea()
        Assert.True(frm.AxXpdfViewer1.selectMode)
        Assert.True(frm.SelectRectMode)
        ' The drag marks a 100 by 50 rectangle. ZoomToRect enlarges the view to fit it, and
        ' ClearRectangleCoords removes it, so getSelection then reports no selection.
        Drag(frm.AxXpdfViewer1, New Point(40, 30), New Point(140, 80))
        m_objLogic.ZoomToRect()
        m_objLogic.ClearRectangleCoords()

        Assert.True(frm.AxXpdfViewer1.zoom > 100)
        Assert.False(frm.AxXpdfViewer1.getSelection(0, 0, 0, 0))
    End Sub

    <Fact>
    Public Sub DraggingWithTheHandMovesThePageWithTheMouse()
        Dim frm As frmViewer = OpenA()
        ' At 400% and scrolled 300 each way, the page has room to move in every direction. The
        ' mouse moves by +10, +20 in total, so the scroll offsets must fall by exactly that much
        ' and not by a doubled amount.
        m_objLogic.SetDocZoom(400)
        frm.AxXpdfViewer1.scrollBy(300, 300)

        ' Right by 10 and down by 20 in two moves: the page follows the hand, once.
        Assert.Equal(New Size(-10, -20), Drag(frm.AxXpdfViewer1, New Point(100, 100), New Point(105, 110), New Point(110, 120)))
    End Sub

    <Fact>
    Public Sub SnapshotPutsThePictureOfTheSelectedAreaOnTheClipboard()
        Dim frm As frmViewer = OpenA()
        Clipboard.Clear()
        Assert.False(Clipboard.ContainsImage())
        ' The selection covers the rectangle from (20, 20) to (120, 70). CopyRect copies the
        ' picture of that area.
        frm.AxXpdfViewer1.setSelection(20, 20, 120, 70)

        m_objLogic.CopyRect()

        ' Mono's clipboard announces the picture but does not hand it back in the same process.
        Assert.True(Clipboard.ContainsImage())
    End Sub

    <Fact>
    Public Sub CopyTextWithoutSelectionCopiesThePageText()
        Dim frm As frmViewer = OpenA()
        ' PDF page 2 holds the single line "Preface". With nothing selected, ExtractText copies
        ' the whole page text.
        frm.cmdFwd.PerformClick()
        Clipboard.Clear()

        m_objLogic.ExtractText()

        Assert.Equal("Preface", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub FindGoesToTheNextAndPreviousHit()
        Dim frm As frmViewer = OpenA()
        ' The search ignores case. "MOORING" first matches "mooring lines" on page 3, then "Winch
        ' mooring" on page 5, where the selection holds the text as written on the page. Searching
        ' backward returns to page 3.
        CType(Tool("FindTextBox"), TextBoxTool).Text = "MOORING"

        m_objLogic.FindInPage(True)
        Assert.Equal(3, frm.AxXpdfViewer1.currentPage)
        m_objLogic.FindInPage(True)
        Assert.Equal(5, frm.AxXpdfViewer1.currentPage)
        Assert.Equal("mooring", frm.AxXpdfViewer1.getSelectedText())
        m_objLogic.FindInPage(False)
        Assert.Equal(3, frm.AxXpdfViewer1.currentPage)
    End Sub

    <Fact>
    Public Sub FindTellsTheUserWhenTheTextIsNotFound()
        Dim frm As frmViewer = OpenA()
        ' No page of Book A contains "anchor", so a message is logged and the viewer stays on page
        ' 1.
        CType(Tool("FindTextBox"), TextBoxTool).Text = "anchor"
        DialogLog.Clear()
        AnswerDialogs(DialogResult.OK)

        m_objLogic.FindInPage(True)

        Assert.Contains(DialogLog, Function(s) s.Contains("'anchor' was not found"))
        Assert.Equal(1, frm.AxXpdfViewer1.currentPage)
    End Sub

    <Fact>
    Public Sub TogglePageViewSwitchesContinuousMode()
        Dim frm As frmViewer = OpenA()
        ' Documents open in continuous mode, and each TogglePageView call flips it.
        Assert.True(frm.AxXpdfViewer1.continuousMode)

        m_objLogic.TogglePageView()
        Assert.False(frm.AxXpdfViewer1.continuousMode)
        m_objLogic.TogglePageView()
        Assert.True(frm.AxXpdfViewer1.continuousMode)
    End Sub

    <Fact>
    Public Sub BookmarksHideShowAndKeepTheirWidth()
        Dim frm As frmViewer = OpenA()
        ' Hiding and showing the pane keep the shared width. The tree follows the flyout panel's
        ' width, and its label width is that width less two indents: 150 - 2 × Indent.
        Dim intWidth As Integer = g_intTOCWidth

        m_objLogic.HidePDFBookmarks()
        Assert.False(frm.BookmarksShowing)
        Assert.False(m_objLogic.IsTreeVisible)
        Assert.Equal(intWidth, g_intTOCWidth)
        m_objLogic.ShowPDFBookmarks()
        Assert.True(frm.BookmarksShowing)
        Assert.True(CType(Tool("Bookmarks"), StateButtonTool).Checked)

        frm.panFlyout.Width = 150
        Assert.Equal(150, frm.utvPDFBookmarks.Width)
        Assert.Equal(150 - frm.utvPDFBookmarks.Indent * 2, frm.utvPDFBookmarks.Override.MaxLabelWidth)
    End Sub

    <Fact>
    Public Sub CollapseAndExpandFoldAllBookmarks()
        Dim frm As frmViewer = OpenA()
        ' A child is added under "Chapter one" because the generated outline has only top-level
        ' nodes, which would leave nothing to expand or fold.
        frm.utvPDFBookmarks.Nodes(1).Nodes.Add("Sub", "Section 1.1")

        m_objLogic.ExpandTree()
        Assert.True(frm.utvPDFBookmarks.Nodes(1).Expanded)
        m_objLogic.CollapseTree()
        Assert.False(frm.utvPDFBookmarks.Nodes(1).Expanded)
    End Sub

    <Fact>
    Public Sub SelectingABookmarkGoesToItsPage()
        Dim frm As frmViewer = OpenA()

        ' Setting the active node stands for a user's click. Node 2, "Winches", goes to PDF page
        ' 5, labelled "3 of 4".
        frm.utvPDFBookmarks.ActiveNode = frm.utvPDFBookmarks.Nodes(2)

        Assert.Equal(5, frm.AxXpdfViewer1.currentPage)
        Assert.Equal("3 of 4", frm.txtPgNum.Text)
    End Sub

End Class
