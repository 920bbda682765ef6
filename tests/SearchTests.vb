Imports System.Linq
Imports System.Text.RegularExpressions

''' <summary>
''' The search window as the program joins it (the toolbar's RESHOW), on a book of two documents:
''' "Mooring Guide" (page one on its second physical page, so its first page is "i") and
''' "Appendix". Each test starts from a new main window with the plain options: All Words, no
''' advanced option, blank context count.
''' </summary>
Public Class SearchTests
    Implements IDisposable

    ''' <summary>
    ''' The logic object the main window is built on; the tests drive the toolbar actions through
    ''' it: ToggleSearchMode, SimulateSearchButtonClick and HighlightingOn/Off.
    ''' </summary>
    Private ReadOnly m_objLogic As New clsEbookLogic
    Private ReadOnly m_frmMain As frmMain
    ''' <summary>
    ''' This is the search window made in the constructor. After Options_ComeBackInANewSearchWindow
    ''' closes it, this field still points at the closed window.
    ''' </summary>
    Private ReadOnly m_frmSearch As frmSearch
    ' The kept colours before the test, put back after it ("" = none kept).
    Private ReadOnly m_arrKeptColours As String() = {GetSetting("CALTEVAN", "Settings", "PDFHighlightColour", ""), GetSetting("CALTEVAN", "Settings", "GridHighlightColour", "")}

    ''' <summary>
    ''' The book is made before the main form, and the form before RESHOW, because the search window
    ''' is looked up in panMain. Single() fails the test unless exactly one frmSearch is there.
    ''' SetPlainOptions runs last because a new search window takes the options kept from an earlier
    ''' one.
    ''' </summary>
    Public Sub New()
        ' With PageOnePos 2, physical pages 1 to 3 of A.pdf show as "i", "1" and "2". Every hit
        ' count below is traced against these four page texts.
        TestBook.MakeBook(
            New TestDoc With {.Key = "K-A", .Title = "Mooring Guide", .FileName = "A.pdf", .PageOnePos = 2, .Pages = {
                "The mooring rope is made fast to the bollard" & vbLf & "A hawser runs through the fairlead to the winch",
                "Every rope must be checked before the ship berths" & vbLf & "Moored vessels need tended lines",
                "The jetty has a capstan" & vbLf & "Keep clear of the bight"}},
            New TestDoc With {.Key = "K-B", .Title = "Appendix", .FileName = "B.pdf", .Pages = {
                "Spare rope is kept in the locker"}})
        m_frmMain = TestBook.MakeMainForm(m_objLogic)
        m_objLogic.ToggleSearchMode("RESHOW", False)
        m_frmSearch = m_frmMain.panMain.Controls.OfType(Of frmSearch)().Single()
        SetPlainOptions(m_frmSearch)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dialog answering set by a test is stopped before the form is disposed.
        TestBook.StopAnsweringDialogs()
        m_frmMain.Dispose()
        ' Leaves the search options and colours kept as they were.
        For Each objKept In {("PDFHighlightColour", m_arrKeptColours(0)), ("GridHighlightColour", m_arrKeptColours(1))}
            ' A kept colour is written back. Otherwise a colour the test saved is deleted, and
            ' only when one exists, as DeleteSetting throws on a missing key.
            If objKept.Item2 <> "" Then
                SaveSetting("CALTEVAN", "Settings", objKept.Item1, objKept.Item2)
            ElseIf GetSetting("CALTEVAN", "Settings", objKept.Item1, "") <> "" Then
                DeleteSetting("CALTEVAN", "Settings", objKept.Item1)
            End If
        Next
        ' The whole Search section is dropped, so the options a test changed do not reach the next
        ' test's window.
        If GetSetting("CALTEVAN", "Search", "Mode", "") <> "" Then DeleteSetting("CALTEVAN", "Search")
    End Sub

    ''' <summary>
    ''' Each option is set explicitly, including the zero counts, because a new search window comes
    ''' back with the options kept from the last one.
    ''' </summary>
    Private Shared Sub SetPlainOptions(ByVal frm As frmSearch)
        frm.optAllWords.Checked = True
        frm.chkStemming.Checked = False
        frm.chkFuzzy.Checked = False
        frm.cboFuzziness.Text = "0"
        frm.chkPhonic.Checked = False
        frm.chkSynonym.Checked = False
        frm.chkProximity.Checked = False
        frm.cboProximity.Text = "0"
        frm.cboWordsOfContext.SelectedIndex = -1
    End Sub

    ' Clicks Search for the term; gives the number of hits the hit details list.
    Private Function Search(ByVal strTerm As String) As Integer
        ' A search with hits folds the input group; a user unfolds it to search again.
        m_frmSearch.ugrpSearchInput.Expanded = True
        m_frmSearch.txtSearchTerm.Text = strTerm
        m_frmSearch.cmdDoSearch.PerformClick()
        ' Each hit's block in the details starts a line with "Page: " (see the HitDetails test).
        ' The count is therefore of hits, not pages, and is 0 when no block is shown.
        Return Regex.Matches(m_frmSearch.txHitDetails.Text, "(?m)^Page: ").Count
    End Function

    ' Puts the caret in the first link with that text after intFrom and clicks.
    Private Sub ClickLink(ByVal strLink As String, Optional ByVal intFrom As Integer = 0)
        ' The +1 puts the caret one character inside the link. At the link's first character, an
        ' earlier link ending at that same position would also match, because the stub's check
        ' includes the end. If the text is absent, IndexOf gives -1 and the caret lands at 0.
        m_frmSearch.txHitDetails.Selection.Start = m_frmSearch.txHitDetails.Text.IndexOf(strLink, intFrom) + 1
        ' Setting Selection.Start leaves a zero-length selection, which the mouse-up needs before
        ' it raises HypertextLinkClicked.
        m_frmSearch.txHitDetails.PerformClick()
    End Sub

#Region " Window "

    <Fact>
    Public Sub SearchButton_ReshowAndCloseSetTheWindowAndTheButton()
        Dim stbSearch = CType(m_frmMain.UltraToolbarsManager1.Tools("Search"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objLogic.SimulateSearchButtonClick("CLOSE", False)
        Assert.False(m_frmSearch.Visible)
        ' Checked and Tag are compared as strings in one array, so a failure shows both values.
        Assert.Equal({"False", "RESHOW"}, {CStr(stbSearch.Checked), CStr(stbSearch.Tag)})
        m_objLogic.SimulateSearchButtonClick("RESHOW", False)
        Assert.True(m_frmSearch.Visible)
        ' RESHOW after CLOSE brings back the same window object. Closing the form itself instead
        ' makes the next RESHOW build a new one (see the Options test).
        Assert.Same(m_frmSearch, m_frmMain.panMain.Controls.OfType(Of frmSearch)().Single())
        Assert.Equal({"True", "HIDE"}, {CStr(stbSearch.Checked), CStr(stbSearch.Tag)})
    End Sub

#End Region

#Region " Modes "

    <Fact>
    Public Sub AllWords_CountsEachPageHoldingEveryWordOnce()
        ' Only A1 holds both "rope" and "bollard"; A2 and B1 hold "rope" alone.
        Assert.Equal(1, Search("rope bollard"))
    End Sub

    <Fact>
    Public Sub AnyWords_CountsEachOccurrenceInEveryDocument()
        m_frmSearch.optAnyWords.Checked = True
        ' "rope" occurs on A1, A2 and B1, and "winch" once on A1, so there are 4 occurrences. A3
        ' holds neither word.
        Assert.Equal(4, Search("rope winch"))
        Dim strText As String = m_frmSearch.txHitDetails.Text
        ' Hits are listed by document in book order: Mooring Guide before Appendix.
        Assert.True(strText.IndexOf("Mooring Guide") < strText.IndexOf("Appendix"))
    End Sub

    <Fact>
    Public Sub ExactPhrase_CountsTheWordsInOrderOnly()
        m_frmSearch.optExactPhrase.Checked = True
        ' Only A1 has "mooring rope". The reversed phrase appears nowhere, and "Moored" on A2 is a
        ' different word.
        Assert.Equal(1, Search("mooring rope"))
        Assert.Equal(0, Search("rope mooring"))
    End Sub

    <Fact>
    Public Sub Expert_EvaluatesLeftToRightWithoutTheOptions()
        ' (rope AND NOT bollard) OR "tended lines" OR ropes: pages A2 and B1. Stemming is checked
        ' but does not apply, so "ropes" does not find A1.
        m_frmSearch.chkStemming.Checked = True
        m_frmSearch.optExpert.Checked = True
        ' Left to right, "rope" gives A1, A2 and B1. NOT bollard drops A1. "tended lines" adds A2,
        ' which is already there. "ropes" adds nothing. That leaves 2.
        Assert.Equal(2, Search("rope AND NOT bollard OR ""tended lines"" OR ropes"))
    End Sub

#End Region

#Region " Options "

    <Fact>
    Public Sub Stemming_FindsWordsWithTheSameStem()
        m_frmSearch.chkStemming.Checked = True
        ' "mooring" on A1 and "Moored" on A2 share a stem. The title "Mooring Guide" is not
        ' counted as a page hit.
        Assert.Equal(2, Search("mooring"))
    End Sub

    <Fact>
    Public Sub Fuzziness_FindsWordsWithinTheEdits()
        m_frmSearch.chkFuzzy.Checked = True
        m_frmSearch.cboFuzziness.Text = "1"
        ' "bollerd" is one substitution from "bollard" on A1, which is within a fuzziness of 1.
        Assert.Equal(1, Search("bollerd"))
    End Sub

    <Fact>
    Public Sub Phonic_FindsWordsThatSoundAlike()
        m_frmSearch.chkPhonic.Checked = True
        ' "hauser" sounds like "hawser" on A1. No other page has a word that sounds like it.
        Assert.Equal(1, Search("hauser"))
    End Sub

    <Fact>
    Public Sub Synonyms_FindTheWordsOfTheGroup()
        m_frmSearch.optAnyWords.Checked = True
        m_frmSearch.chkSynonym.Checked = True
        ' cable: rope, hawser (A1), rope (A2), rope (B1).
        Assert.Equal(4, Search("cable"))
    End Sub

    <Fact>
    Public Sub Near_NeedsTheWordsWithinThatManyWords()
        ' "rope" is word 3 of A1, "bollard" word 9: 6 apart.
        m_frmSearch.chkProximity.Checked = True
        m_frmSearch.cboProximity.Text = "6"
        Assert.Equal(1, Search("rope bollard"))
        ' A limit of 5, one below the distance of 6, loses the only page.
        m_frmSearch.cboProximity.Text = "5"
        Assert.Equal(0, Search("rope bollard"))
    End Sub

    <Fact>
    Public Sub NoHit_ShowsTheNoResultsLabel()
        ' No page of either document contains "anchor".
        Assert.Equal(0, Search("anchor"))
        Assert.Equal("No results found", m_frmSearch.ugrpHitDetails.Text)
        ' Search is shown again once the search ends, even with no hits.
        Assert.True(m_frmSearch.cmdDoSearch.Visible)
    End Sub

    <Fact>
    Public Sub EmptyTerm_TellsTheUser()
        ' The log is cleared so Contains sees only this test's dialog. The OK answer closes the
        ' message box so Search returns.
        TestBook.DialogLog.Clear()
        TestBook.AnswerDialogs(DialogResult.OK)
        Assert.Equal(0, Search("  "))
        Assert.Contains(TestBook.DialogLog, Function(s) s.Contains("Please type the word"))
    End Sub

#End Region

#Region " Cancel, hit details and preview "

    <Fact>
    Public Sub Cancel_StopsTheRunningSearch()
        ' The click on Cancel is queued when it takes Search's place, and so runs in the search's
        ' first DoEvents.
        AddHandler m_frmSearch.cmdDoSearch.VisibleChanged,
            Sub()
                ' The handler fires on every visibility change but queues the Cancel click only
                ' when Search is hidden.
                If Not m_frmSearch.cmdDoSearch.Visible Then m_frmSearch.BeginInvoke(New Action(AddressOf m_frmSearch.cmdCancelSearch.PerformClick))
            End Sub
        ' "rope" is on three pages, so 0 shows the search stopped before any hit block was
        ' written.
        Assert.Equal(0, Search("rope"))
        Assert.Equal("Search Cancelled", m_frmSearch.ugrpHitDetails.Text)
        Assert.True(m_frmSearch.cmdDoSearch.Visible)
        Assert.False(m_frmSearch.cmdCancelSearch.Visible)
    End Sub

    <Fact>
    Public Sub HitDetails_ShowTheHitInTheGridColourWithContextIntoTheNextPage()
        m_frmSearch.optAnyWords.Checked = True
        m_frmSearch.cboWordsOfContext.Text = "20"
        Search("winch")
        ' Start is a position in the shown text, which counts each line end as two, the same as
        ' Text.IndexOf.
        m_frmSearch.txHitDetails.Selection.Start = m_frmSearch.txHitDetails.Text.IndexOf("winch")
        ' 5 is the length of "winch", so the selection covers exactly the hit.
        m_frmSearch.txHitDetails.Selection.Length = 5
        Assert.Equal(m_frmSearch.picGridHighlightColour.BackColor.ToArgb(), m_frmSearch.txHitDetails.SelectionColor.ToArgb())
        ' 10 words before the hit from its page, 10 after running on into page 2.
        Assert.Contains("Page: i" & vbCrLf & "the bollard A hawser runs through the fairlead to the winch page break Every rope must be checked before the ship berths Moored" & vbCrLf, m_frmSearch.txHitDetails.Text.Replace(" " & vbCrLf, vbCrLf))
    End Sub

    <Fact>
    Public Sub Links_MoveThePreview()
        m_frmSearch.optAnyWords.Checked = True
        Search("winch capstan")
        ' Hits on physical pages 1 ("i") and 3 ("2"); the preview opens at the first.
        Assert.Equal(1, m_frmSearch.AxXpdfViewer1.currentPage)
        ' The "Page: 2" link opens physical page 3, because page one is physical page 2.
        ClickLink("Page: 2")
        Assert.Equal(3, m_frmSearch.AxXpdfViewer1.currentPage)
        ' The first "page break" is in the context of the winch hit, which runs into physical page
        ' 2.
        ClickLink("page break")
        Assert.Equal(2, m_frmSearch.AxXpdfViewer1.currentPage)
        ' The hand drags the preview's page with the mouse.
        m_frmSearch.AxXpdfViewer1.zoom = 400
        m_frmSearch.AxXpdfViewer1.scrollBy(300, 300)
        ' The mouse moves 10 right and 20 down in total. The expected Size is the negative of that
        ' move.
        Assert.Equal(New Size(-10, -20), TestBook.Drag(m_frmSearch.AxXpdfViewer1, New Point(100, 100), New Point(105, 110), New Point(110, 120)))
    End Sub

    <Fact>
    Public Sub Highlighting_TogglesTheSearchWordsInTheActiveViewer()
        m_frmSearch.optAnyWords.Checked = True
        Search("winch capstan")
        ' Highlighting holds both search words; sorting makes the comparison independent of their
        ' order.
        Assert.Equal({"capstan", "winch"}, m_frmSearch.AxXpdfViewer1.highlightWords.OrderBy(Function(s) s))
        m_objLogic.HighlightingOff()
        Assert.Empty(m_frmSearch.AxXpdfViewer1.highlightWords)
        m_objLogic.HighlightingOn()
        Assert.Equal(2, m_frmSearch.AxXpdfViewer1.highlightWords.Length)
    End Sub

#End Region

#Region " Colours and kept options "

    <Fact>
    Public Sub ColourDialog_OKTakesTheChosenColours()
        Dim clrShownPDF As Color
        ' The callback runs on the shown dialog before OK is answered. It records the PDF colour
        ' the dialog opened with, then changes both colours.
        TestBook.AnswerDialogs(DialogResult.OK,
            Sub(frm)
                Dim frmColour As frmHighlightColour = CType(frm, frmHighlightColour)
                clrShownPDF = frmColour.lblPDFHighlightColour.BackColor
                frmColour.lblPDFHighlightColour.BackColor = Color.Lime
                ' The grid colour is set through the label's ForeColor, yet it is expected back as
                ' the grid swatch's BackColor.
                frmColour.lblGridHighlightColour.ForeColor = Color.Blue
            End Sub)
        Dim clrBefore As Color = m_frmSearch.picPDFHighlightColour.BackColor
        m_frmSearch.cmdHighlightColour.PerformClick()
        ' The dialog must open with the search window's current PDF colour.
        Assert.Equal(clrBefore, clrShownPDF)
        Assert.Equal(Color.Lime, m_frmSearch.picPDFHighlightColour.BackColor)
        Assert.Equal(Color.Blue, m_frmSearch.picGridHighlightColour.BackColor)
    End Sub

    <Fact>
    Public Sub ColourDialog_CancelChangesNothing()
        TestBook.DialogLog.Clear()
        TestBook.AnswerDialogs(DialogResult.Cancel,
            Sub(frm) CType(frm, frmHighlightColour).lblPDFHighlightColour.BackColor = Color.Lime)
        Dim clrBefore As Color = m_frmSearch.picPDFHighlightColour.BackColor
        m_frmSearch.cmdHighlightColour.PerformClick()
        ' Exactly one dialog is shown: the colour dialog, with no message after Cancel.
        Assert.Single(TestBook.DialogLog)
        Assert.Equal(clrBefore, m_frmSearch.picPDFHighlightColour.BackColor)
    End Sub

    <Fact>
    Public Sub Options_ComeBackInANewSearchWindow()
        m_frmSearch.optExactPhrase.Checked = True
        m_frmSearch.chkFuzzy.Checked = True
        m_frmSearch.cboFuzziness.Text = "2"
        m_frmSearch.chkSynonym.Checked = True
        m_frmSearch.chkProximity.Checked = True
        m_frmSearch.cboProximity.Text = "4"
        m_frmSearch.cboWordsOfContext.Text = "30"
        m_frmSearch.Close()
        ' Pump lets the close finish before RESHOW, so a new window is built rather than the
        ' closing one reused.
        TestBook.Pump()

        m_objLogic.ToggleSearchMode("RESHOW", False)
        Dim frmNew As frmSearch = m_frmMain.panMain.Controls.OfType(Of frmSearch)().Single()
        Assert.NotSame(m_frmSearch, frmNew)
        Assert.True(frmNew.optExactPhrase.Checked)
        ' Stemming and Phonic were never set, so they stay False; every option set above comes
        ' back.
        Assert.Equal({False, True, False, True, True}, {frmNew.chkStemming.Checked, frmNew.chkFuzzy.Checked, frmNew.chkPhonic.Checked, frmNew.chkSynonym.Checked, frmNew.chkProximity.Checked})
        Assert.Equal({"2", "4", "30"}, {frmNew.cboFuzziness.Text, frmNew.cboProximity.Text, frmNew.cboWordsOfContext.Text})
    End Sub

#End Region

End Class
