''' <summary>
''' Runs searches through the shared logic object, shows the hits as hyperlinked text beside a PDF
''' viewer preview, and turns clicks on those hits into page jumps. GoToPage maps a typed or clicked
''' page label to a physical viewer page, using the page-one position supplied by the logic object,
''' and UpdatePageNumber maps the current physical page back to the label shown in txtPgNum. Mouse
''' handlers on the viewer pan the page by dragging unless rectangle-select mode is on; they share
''' the drag fields and the rotation value. The LogicClass property must be set before the form
''' handles searches, selections or closing, because those handlers call it without checking for
''' Nothing.
''' </summary>
Public Class frmSearch
    Private mobjParentForm As frmMain
    ''' <summary>
    ''' Logic object that performs searches, page-number conversions and preference saving; every
    ''' handler that calls it assumes it has already been assigned.
    ''' </summary>
    Private m_objLogicClass As clsEbookLogic
    ''' <summary>
    ''' Drag-to-pan state for the preview. The mouse fields hold the last point of the drag and are
    ''' zeroed on release or leave.
    ''' </summary>
    Private m_boolMouseDown As Boolean
    Private m_dblMouseX As Double
    Private m_dblMouseY As Double
    ''' <summary>
    ''' Combined rotation of the current page in degrees: page rotation plus viewer rotation, taken
    ''' mod 360, so 90 plus 270 gives 0. Drag panning picks its scroll direction from this value.
    ''' </summary>
    Private m_iRot As Integer
    ''' <summary>
    ''' When True, the mouse down, up and move handlers skip panning so that the viewer's own
    ''' rectangle selection gets the mouse.
    ''' </summary>
    Private m_boolSelectRectMode As Boolean
    ''' <summary>
    ''' Width of the hits panel saved before a one-panel layout, restored by
    ''' ShowHitsAndPreviewPanels; 0 means no width has been saved yet.
    ''' </summary>
    Private m_intVertSplitterPosition As Integer

#Region "PROPERTIES"
    Friend Property LogicClass() As clsEbookLogic
        Get
            Return m_objLogicClass
        End Get
        Set(ByVal Value As clsEbookLogic)
            m_objLogicClass = Value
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

    Friend Property SelectRectMode As Boolean
        Get
            Return m_boolSelectRectMode
        End Get
        Set(value As Boolean)
            m_boolSelectRectMode = value
        End Set
    End Property
#End Region


#Region "FORM EVENTS"

    ''' <summary>
    ''' Links of type "goto" return at once and leave the viewer's hyperlinks on; any other link
    ''' type switches hyperlink handling off for this viewer. Errors are swallowed.
    ''' </summary>
    Private Sub AxXpdfViewer1_linkClick(ByVal sender As System.Object, ByVal e As AxXpdfViewer.IXpdfViewerEvents_linkClickEvent) Handles AxXpdfViewer1.linkClick
        Try
            Dim viewer As AxXpdfViewer.AxXpdfViewer

            viewer = CType(sender, AxXpdfViewer.AxXpdfViewer)
            If e.linkType = "goto" Then
                Exit Sub 'don't turn off HLs
            Else
                viewer.enableHyperlinks = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps the page box and m_iRot in step with the viewer each time its page changes.
    ''' </summary>
    Private Sub AxXpdfViewer1_pageChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxXpdfViewer1.pageChange
        Dim objViewer As AxXpdfViewer.AxXpdfViewer
        Try
            objViewer = CType(sender, AxXpdfViewer.AxXpdfViewer)
            UpdatePageNumber(objViewer)
            'set rotation for the viewer
            m_iRot = (objViewer.getPageRotation(objViewer.currentPage) + objViewer.rotate) Mod 360

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Once the viewer finishes a selection, the logic class records the rectangle; the pan
    ''' handlers stay out of the way while SelectRectMode is on.
    ''' </summary>
    Private Sub AxXpdfViewer1_selectDone(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxXpdfViewer1.selectDone
        m_objLogicClass.SetRectangleCoords()
    End Sub

    ''' <summary>
    ''' Starts a drag by recording the press point; the hand cursor shows that panning is active.
    ''' </summary>
    Private Sub AxXpdfViewer1_MouseDownEvent(ByVal sender As System.Object, ByVal e As AxXpdfViewer.IXpdfViewerEvents_MouseDownEvent) Handles AxXpdfViewer1.MouseDownEvent
        If m_boolSelectRectMode = True Then Exit Sub

        m_boolMouseDown = True
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        m_dblMouseX = e.x
        m_dblMouseY = e.y
    End Sub

    ''' <summary>
    ''' Ends the drag; zeroing the point leaves no stale reference point for the next drag.
    ''' </summary>
    Private Sub AxXpdfViewer1_MouseUpEvent(ByVal sender As System.Object, ByVal e As AxXpdfViewer.IXpdfViewerEvents_MouseUpEvent) Handles AxXpdfViewer1.MouseUpEvent
        If m_boolSelectRectMode = True Then Exit Sub

        m_boolMouseDown = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        m_dblMouseX = 0
        m_dblMouseY = 0
    End Sub

    ''' <summary>
    ''' Leaving the viewer ends any drag the same way a release does, so releasing the button
    ''' outside the control does not leave panning on.
    ''' </summary>
    Private Sub AxXpdfViewer1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxXpdfViewer1.Leave
        m_boolMouseDown = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        m_dblMouseX = 0
        m_dblMouseY = 0
    End Sub

    ''' <summary>
    ''' Pans the page by the distance moved since the previous event. The drag state is rebuilt from
    ''' e.button on every move, so only a button value of 1 pans and any other value ends the drag
    ''' and restores the cursor.
    ''' </summary>
    Private Sub AxXpdfViewer1_MouseMoveEvent(ByVal sender As System.Object, ByVal e As AxXpdfViewer.IXpdfViewerEvents_MouseMoveEvent) Handles AxXpdfViewer1.MouseMoveEvent
        Dim lngDiffX As Integer
        Dim lngDiffY As Integer

        With AxXpdfViewer1


            ' Focus is taken on every move, before the select-mode check, so the viewer holds
            ' focus even while a rectangle is being selected.
            If .Focused = False Then .Focus()

            If m_boolSelectRectMode = True Then Exit Sub
            If e.button <> 1 Then
                m_boolMouseDown = False
                Me.Cursor = System.Windows.Forms.Cursors.Default
            Else
                m_boolMouseDown = True
                Me.Cursor = System.Windows.Forms.Cursors.Hand
            End If
            If m_boolMouseDown = True Then
                ' Both differences are last point minus current, so the content follows the hand.
                lngDiffX = CInt(m_dblMouseX - e.x)
                lngDiffY = CInt(m_dblMouseY - e.y)
                'set rotation for the viewer
                m_iRot = (.getPageRotation(.currentPage) + .rotate) Mod 360

                ' Maps the screen drag onto page axes. At 90 degrees a drag difference of (10, 0)
                ' scrolls by (0, 10); at 180 degrees both axes are inverted. Any value other than
                ' 90, 180 or 270 scrolls without rotation.
                Select Case m_iRot
                    Case 270
                        .scrollBy(lngDiffY, -lngDiffX)
                    Case 180
                        .scrollBy(-lngDiffX, -lngDiffY)
                    Case 90
                        .scrollBy(-lngDiffY, lngDiffX)
                    Case Else   '0 = no rotation
                        .scrollBy(lngDiffX, lngDiffY)
                End Select
                ' The current point becomes the reference, so the next move scrolls only by the
                ' new distance and not by the whole drag again.
                m_dblMouseX = e.x
                m_dblMouseY = e.y
            End If
        End With
    End Sub

    ''' <summary>
    ''' Losing focus ends the drag and restores the cursor.
    ''' </summary>
    Private Sub AxXpdfViewer1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxXpdfViewer1.LostFocus
        m_boolMouseDown = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' After the form closes, removes this window from the open-books list, keyed by the string in
    ''' Tag, and then reopens the last viewed window.
    ''' </summary>
    Private Sub frmSearch_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        m_objLogicClass.RemoveMeFromOpenBooks(CType(Me.Tag, String))
        m_objLogicClass.OpenLastViewedWindow()
    End Sub

    ''' <summary>
    ''' Search preferences are saved in Closing, while the form's controls still hold their values.
    ''' </summary>
    Private Sub frmSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        m_objLogicClass.SaveSearchPrefs(Me)
    End Sub

    ''' <summary>
    ''' Recentres the bottom strip controls: a strip 800 wide with controls 300 wide gives Left 250.
    ''' The help panel is then refitted the same way Load fits it, over the hit details group at
    ''' twice that group's height.
    ''' </summary>
    Private Sub frmSearch_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'just centering the bottom strip:
        panBottomStripControls.Left = CInt(panBottomStrip.Width / 2 - panBottomStripControls.Width / 2)
        panSearchInstructions.Top = ugrpHitDetails.Top
        panSearchInstructions.Left = 0
        panSearchInstructions.Width = ugrpHitDetails.Width
        panSearchInstructions.Height = ugrpHitDetails.Height + ugrpHitDetails.Height
    End Sub


    ''' <summary>
    ''' Turns on the viewer's mouse, move and button events so the drag handlers receive them, and
    ''' turns continuous mode off. It then loads Search.rtf from gPath into the help box and shows
    ''' the help panel over the hit details before any search has run.
    ''' </summary>
    Private Sub frmSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        AxXpdfViewer1.enableMouseEvents = True
        AxXpdfViewer1.enableMouseMoveEvents = True
        AxXpdfViewer1.enableMouseBtnEvents = 32767
        AxXpdfViewer1.continuousMode = False

        rtfSearchHelp.LoadFile(gPath & "\Search.rtf")
        panSearchInstructions.Top = ugrpHitDetails.Top
        panSearchInstructions.Left = 0
        panSearchInstructions.Width = ugrpHitDetails.Width
        panSearchInstructions.Height = ugrpHitDetails.Height + ugrpHitDetails.Height
        panSearchInstructions.BringToFront()
        panSearchInstructions.Visible = True
        ' Focus starts in the search box, whose GotFocus handler makes Enter run the search.
        txtSearchTerm.Focus()

    End Sub

#End Region

#Region "BUTTON EVENTS"

    ''' <summary>
    ''' Hides the help panel and clears the old hit text before searching. GetSearchResults returns
    ''' the hit count. Only when that count is above 0 does the form collapse the input group,
    ''' expand the hit details, clear the page box and have the logic class fill in the hits; on 0
    ''' nothing more happens here.
    ''' </summary>
    Private Sub cmdDoSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDoSearch.Click
        Dim lngQty As Long

        panSearchInstructions.Visible = False

        HideSearchCancelledLabel()

        'get results and display them in the grid
        lngQty = m_objLogicClass.GetSearchResults()
        If lngQty > 0 Then

            ugrpSearchInput.Expanded = False
            ugrpHitDetails.Expanded = True
            txtPgNum.Text = ""
            m_objLogicClass.ShowHitDetails()
        End If
    End Sub

    Private Sub cmdCancelSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelSearch.Click
        ' Only raises the SearchCancelled flag on the logic class; this handler stops nothing by
        ' itself.
        m_objLogicClass.SearchCancelled = True
    End Sub

    ''' <summary>
    ''' Asks the logic class to act as though the "CLOSE" search button were pressed, passing False
    ''' as the second argument.
    ''' </summary>
    Private Sub cmdCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_objLogicClass.SimulateSearchButtonClick("CLOSE", False)
    End Sub

    ''' <summary>
    ''' Hover feedback for the three layout buttons: text turns teal when the pointer enters and
    ''' transparent when it leaves.
    ''' </summary>
    Private Sub cmdShowHitsAndPreview_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShowHitsAndPreview.MouseEnter
        cmdShowHitsAndPreview.ForeColor = Color.Teal
    End Sub

    Private Sub cmdShowHitsAndPreview_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShowHitsAndPreview.MouseLeave
        cmdShowHitsAndPreview.ForeColor = Color.Transparent
    End Sub

    Private Sub cmdShowHitsOnly_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShowHitsOnly.MouseEnter
        cmdShowHitsOnly.ForeColor = Color.Teal
    End Sub

    Private Sub cmdShowHitsOnly_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShowHitsOnly.MouseLeave
        cmdShowHitsOnly.ForeColor = Color.Transparent
    End Sub

    Private Sub cmdShowPreviewOnly_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShowPreviewOnly.MouseEnter
        cmdShowPreviewOnly.ForeColor = Color.Teal
    End Sub

    Private Sub cmdShowPreviewOnly_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShowPreviewOnly.MouseLeave
        cmdShowPreviewOnly.ForeColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Lets the logic class set the highlight colour for this form; any failure is ignored.
    ''' </summary>
    Private Sub cmdHighlightColour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHighlightColour.Click
        Try
            'set the highlight colour
            m_objLogicClass.SetHighlightColour(Me)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Next and previous step the viewer one page; an error shows a message box naming the handler.
    ''' </summary>
    Private Sub cmdFwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFwd.Click
        Dim objViewer As AxXpdfViewer.AxXpdfViewer

        Try
            objViewer = AxXpdfViewer1
            objViewer.gotoNextPage()
        Catch ex As Exception
            MsgBox("Error in cmdFwd_Click: " & vbNewLine & ex.Message)

        End Try
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Dim objViewer As AxXpdfViewer.AxXpdfViewer

        Try
            objViewer = AxXpdfViewer1
            objViewer.gotoPreviousPage()
        Catch ex As Exception
            MsgBox("Error in cmdBack_Click: " & vbNewLine & ex.Message)

        End Try
    End Sub

    Private Sub cmdFirstPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFirstPage.Click
        Dim objViewer As AxXpdfViewer.AxXpdfViewer

        Try

            objViewer = AxXpdfViewer1
            If objViewer Is Nothing = False Then
                objViewer.gotoFirstPage()
            End If
        Catch ex As Exception
            MsgBox("Error in cmdFirstPage_Click: " & vbNewLine & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Goes to the last page only when currentPage is above 0, the same kind of test GoToPage uses
    ''' to decide whether a page is showing.
    ''' </summary>
    Private Sub cmdLastPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLastPage.Click
        Dim objViewer As AxXpdfViewer.AxXpdfViewer

        Try
            objViewer = AxXpdfViewer1
            If objViewer Is Nothing = False Then
                If objViewer.currentPage > 0 Then
                    objViewer.gotoLastPage()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error in cmdLastPage_Click: " & vbNewLine & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Passes the go-to box text exactly as typed; GoToPage does all parsing and validation and
    ''' clears the box afterwards.
    ''' </summary>
    Private Sub cmdGoToPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoToPage.Click
        Dim strPageNumber As String

        Try
            strPageNumber = txtGoTo.Text
            GoToPage(strPageNumber)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' All three layout buttons work only by setting the width of the hits panel; the preview takes
    ''' whatever width is left.
    ''' </summary>
    Private Sub cmdShowHitsOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowHitsOnly.Click
        ShowHitsPanelOnly()
    End Sub

    Private Sub cmdShowHitsAndPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowHitsAndPreview.Click
        ShowHitsAndPreviewPanels()
    End Sub

    Private Sub cmdShowPreviewOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowPreviewOnly.Click
        ShowPreviewPanelOnly()
    End Sub

    ''' <summary>
    ''' Reopens the search help panel on top of the hit details.
    ''' </summary>
    Private Sub cmdHowToSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHowToSearch.Click
        Try
            panSearchInstructions.BringToFront()
            panSearchInstructions.Visible = True
        Catch ex As Exception

        End Try
    End Sub


#End Region
#Region "MISC EVENTS"
    ''' <summary>
    ''' Points AcceptButton at the action for the box that has focus: Enter in the search box runs a
    ''' search, and Enter in the go-to box jumps to a page.
    ''' </summary>
    Private Sub txtSearchTerm_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchTerm.GotFocus
        Me.AcceptButton = cmdDoSearch
    End Sub

    Private Sub txtGoTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGoTo.GotFocus
        Me.AcceptButton = cmdGoToPage
    End Sub

    ''' <summary>
    ''' The help panel closes on any mouse release inside it, or when Enter or Space is pressed.
    ''' </summary>
    Private Sub rtfSearchHelp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtfSearchHelp.MouseUp
        Try
            panSearchInstructions.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rtfSearchHelp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtfSearchHelp.KeyUp
        Try
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Space Then
                panSearchInstructions.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Expert mode disables the advanced options group; unchecking it enables the group again.
    ''' </summary>
    Private Sub optExpert_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optExpert.CheckedChanged
        If optExpert.Checked = True Then
            grpAdvancedOptions.Enabled = False
        Else
            grpAdvancedOptions.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' These handlers pull focus onto the hit text whenever it is clicked or entered, or whenever
    ''' the pointer enters, hovers over or moves across it.
    ''' </summary>
    Private Sub txHitDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txHitDetails.Click
        Try
            txHitDetails.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txHitDetails_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txHitDetails.Enter
        Try
            txHitDetails.Focus()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txHitDetails_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txHitDetails.MouseEnter
        Try
            txHitDetails.Focus()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txHitDetails_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txHitDetails.MouseHover
        Try
            txHitDetails.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txHitDetails_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txHitDetails.MouseMove
        Try
            txHitDetails.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txHitDetails_HypertextLinkClicked(ByVal sender As System.Object, ByVal e As TXTextControl.HypertextLinkEventArgs) Handles txHitDetails.HypertextLinkClicked
        '1. if "page break", find the nearest preceding instance of "Page: " (the page number identifier)
        'then get the value between that and the end of line marker (\r\n).
        'if this value can be parsed as an integer, then send that integer to GoToPage and we're done.
        '
        '2. if not "page break", then whatever the clicked text is, remove the "Page: " part
        'and put whatever's left in GoToPage. 

        Dim _intPos As Integer
        Dim _strSelectedText As String
        Dim _intPageBreakStart As Integer
        Dim _intPageNumber As Integer
        Dim _intPageOnePos As Integer

        Dim _intPageBreaksBetweenStartLine As Integer
        Dim _intStartLine As Integer
        Dim _intCurrentPosition As Integer

        Try

            _strSelectedText = e.HypertextLink.Text
            _intPageBreakStart = e.HypertextLink.Start

            If _strSelectedText = "page break" Then
                'find the nearest preceding instance of "Page: "
                _intStartLine = txHitDetails.Find("Page: ", _intPageBreakStart, CType(25, TXTextControl.FindOptions))

                ' Counts the page breaks from the marker up to the clicked one, starting at 1 for
                ' the clicked link itself. Each Find restarts one character before the previous
                ' match, so the loop walks back through earlier breaks and stops once a match
                ' falls before the marker. Example: "Page: 12" followed by two break links;
                ' clicking the second finds the first one between them, so the count becomes 2 and
                ' the target label is 14.
                _intPageBreaksBetweenStartLine = 1
                _intCurrentPosition = txHitDetails.Find("page break", _intPageBreakStart - 1, CType(25, TXTextControl.FindOptions))
                Do While _intCurrentPosition >= _intStartLine And _intCurrentPosition < _intPageBreakStart
                    _intPageBreaksBetweenStartLine += 1
                    _intCurrentPosition = txHitDetails.Find("page break", _intCurrentPosition - 1, CType(25, TXTextControl.FindOptions))
                Loop

                ' Reads up to 5 characters after the 6-character "Page: " prefix as the label,
                ' then cuts them at the first CrLf, so "12" followed by a line end gives "12".
                txHitDetails.Selection.Start = _intStartLine + 6
                txHitDetails.Selection.Length = 5
                _strSelectedText = txHitDetails.Selection.Text

                'remove any carriage return/line feed chars and anything after them:
                _intPos = _strSelectedText.IndexOf(vbCrLf)
                If _intPos > -1 Then
                    _strSelectedText = _strSelectedText.Substring(0, _intPos)
                End If

                If IsNumeric(_strSelectedText) Then
                    ' Collapses the selection back to the clicked link so the label read above
                    ' does not stay selected.
                    txHitDetails.Selection.Start = _intPageBreakStart
                    txHitDetails.Selection.Length = 0
                    _intPageNumber = CInt(_strSelectedText)
                    _intPageNumber = _intPageNumber + _intPageBreaksBetweenStartLine

                    GoToPage(CStr(_intPageNumber))
                Else
                    txHitDetails.Selection.Start = _intPageBreakStart
                    txHitDetails.Selection.Length = 0
                    'it's a roman numeral:
                    _intPageNumber = m_objLogicClass.RomanToArabic(_strSelectedText)

                    'now add the offset for romanBreaks:
                    _intPageNumber = _intPageNumber + _intPageBreaksBetweenStartLine

                    ' A roman label is handled like a numeric one: it is converted, offset by the
                    ' break count, and then turned back into a display label by GetDisplayPageNum
                    ' using the page-one position, so GoToPage receives a label and not a physical
                    ' page.
                    _intPageOnePos = m_objLogicClass.GetPageOnePosFromViewer(Me)
                    _strSelectedText = m_objLogicClass.GetDisplayPageNum(_intPageNumber, _intPageOnePos, True)

                    GoToPage(_strSelectedText)

                End If
            Else
                ' Other links carry their label after "Page: ". Numeric labels pass through CInt,
                ' so "007" is sent as "7"; anything else, such as a roman label, is sent
                ' unchanged.
                _strSelectedText = _strSelectedText.Replace("Page: ", "")
                If IsNumeric(_strSelectedText) Then
                    _intPageNumber = CInt(_strSelectedText)
                    GoToPage(CStr(_intPageNumber))
                Else
                    GoToPage(_strSelectedText)
                End If
            End If
            'DON'T SET CURRENTPAGE HERE! WILL CAUSE A VB CRASH SINCE IT'S CAPTURED
            'IN APP_DOCUMENTLOAD EVENT FOR SOME STRANGE REASON!
            ShowHitsAndPreviewPanels()


        Catch ex As Exception

        End Try

    End Sub

#End Region
#Region "GUI SUBS"

    ''' <summary>
    ''' Replaces the hit text with a "No Results Found" message and puts the Search button back in
    ''' place of Cancel. DoEvents lets pending messages, including the repaint, run before the
    ''' buttons change.
    ''' </summary>
    Friend Sub ShowNoResultsLabel()
        Try
            Me.Cursor = Cursors.Default
            ugrpHitDetails.Text = "No results found"
            Dim strHTML As String
            strHTML = "<html><body><H1 STYLE='font-family: Arial; " & _
               "font-size: 18pt;'>" & _
               "<font face='Verdana' size='4' color='#000000'><br/>No Results Found</H1>"
            strHTML += "</body></html>"

            txHitDetails.Load(strHTML, TXTextControl.StringStreamType.HTMLFormat)

            Application.DoEvents()

            cmdCancelSearch.Visible = False
            cmdDoSearch.Visible = True
            cmdDoSearch.Enabled = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like ShowNoResultsLabel but shows a "Search Cancelled" heading and a hint about
    ''' narrowing the search.
    ''' </summary>
    Friend Sub ShowSearchCancelledLabel()
        Try
            Me.Cursor = Cursors.Default
            ugrpHitDetails.Text = "Search Cancelled"
            Dim strHTML As String
            strHTML = "<html><body><H1 STYLE='font-family: Arial; " & _
               "font-size: 18pt;'>" & _
               "<font face='Verdana' size='4' color='#000000'><br/>Search Cancelled</H1>"
            strHTML &= "<p>Try to refine your keyword selection or unselect some Advanced Options if searches take too long</p>"
            strHTML += "</body></html>"

            txHitDetails.Load(strHTML, TXTextControl.StringStreamType.HTMLFormat)

            Application.DoEvents()

            cmdCancelSearch.Visible = False
            cmdDoSearch.Visible = True
            cmdDoSearch.Enabled = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears all of the hit text, not just a cancel message; cmdDoSearch calls it before every
    ''' search.
    ''' </summary>
    Friend Sub HideSearchCancelledLabel()
        Try
            txHitDetails.Text = ""
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Turns a page label into a physical viewer page. A label with a positive Val is a printed
    ''' page number counted from the page-one position that the logic class returns. A label
    ''' starting with i, v or x is read as a roman numeral for a page before page one, and anything
    ''' else only refreshes the page box. The go-to box is cleared on every path except an error.
    ''' </summary>
    Private Sub GoToPage(ByVal strPageNumber As String)
        Dim intPageNumber As Integer   'page Number to go to
        Dim intFirstIndexingPage As Integer
        Dim intTempPgNum As Integer
        Dim _strOldRoman As String
        Dim objViewer As AxXpdfViewer.AxXpdfViewer

        Try
            objViewer = AxXpdfViewer1
            ' When no page is showing (currentPage below 1), both boxes are cleared and no jump is
            ' made.
            If objViewer.currentPage < 1 Then
                txtGoTo.Text = ""  'so that even it's the same page it'll close
                txtPgNum.Text = ""
                Exit Sub
            End If

            intFirstIndexingPage = m_objLogicClass.GetPageOnePosFromViewer(Me)

            ' Val reads leading digits, so "12abc" counts as 12, while "iv" or "" give 0 and fall
            ' through to the later branches. With page one at physical page 5, label 3 maps to 3 +
            ' 5 - 1 = 7. A negative page-one position is added without the -1, so with -2 label 3
            ' maps to 1.
            If Val(strPageNumber) > 0 Then
                If intFirstIndexingPage < 0 Then
                    intPageNumber = CInt(Val(strPageNumber)) + intFirstIndexingPage
                Else
                    intPageNumber = CInt(Val(strPageNumber)) + intFirstIndexingPage - 1
                End If

                ' The target must be at or after page one and within 1 to numPages. The message
                ' reverses the mapping: with page one at 5, label 200 maps to 204, and the message
                ' reports 204 - 5 + 1 = 200.
                If intPageNumber >= intFirstIndexingPage AndAlso intPageNumber > 0 AndAlso intPageNumber <= objViewer.numPages Then
                    objViewer.currentPage = intPageNumber
                    UpdatePageNumber(objViewer)
                Else    'the page does not exist in the document
                    If intFirstIndexingPage < 0 Then
                        MessageBox.Show("There is no page numbered '" & CStr(intPageNumber - intFirstIndexingPage) & "' in this document", "No Such Page", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("There is no page numbered '" & CStr(intPageNumber - intFirstIndexingPage + 1) & "' in this document", "No Such Page", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    UpdatePageNumber(objViewer)
                End If
            ElseIf strPageNumber.StartsWith("I") OrElse strPageNumber.StartsWith("i") _
                OrElse strPageNumber.ToUpper.StartsWith("V") OrElse strPageNumber.ToUpper.StartsWith("X") Then
                'convert to number

                _strOldRoman = ""
                ' Collects the leading run of i, v and x characters in either case and stops at
                ' the first other character, so "iv-2" yields "iv".
                For intTempPgNum = 0 To strPageNumber.Length - 1
                    Select Case strPageNumber.Substring(intTempPgNum, 1)
                        Case "i", "I", "x", "X", "v", "V"
                            _strOldRoman = _strOldRoman & strPageNumber.Substring(intTempPgNum, 1)
                        Case Else
                            Exit For
                    End Select
                Next

                'convert the roman numberal to an integer:
                intPageNumber = m_objLogicClass.RomanToArabic(_strOldRoman)

                ' A roman result is used directly as the physical page and must be at least 1 and
                ' below the page-one position. With page one at 5, "iv" reaches page 4 but "v" is
                ' rejected.
                If intPageNumber >= 1 AndAlso intPageNumber < intFirstIndexingPage Then
                    objViewer.currentPage = intPageNumber
                    UpdatePageNumber(objViewer)
                Else
                    MessageBox.Show("There is no page numbered '" & _strOldRoman & "' in this document", "No Such Page", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    UpdatePageNumber(objViewer)
                End If
            Else   'else the user cancelled or there's an error
                UpdatePageNumber(objViewer)
            End If

            txtGoTo.Text = "" 'so that even if it's the same page it'll close
        Catch ex As Exception
            MessageBox.Show("Error in GoToPage" & vbCrLf & ex.Message, "Error in GoToPage", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the display label for the viewer's current page into txtPgNum. The total counts from
    ''' page one: with 100 pages and page one at 5 it is 100 - 4 = 96, shown as "label of 96", while
    ''' pages before page one show only their label. A currentPage of -99 clears the box. With a
    ''' negative page-one position the total grows by that amount and every page shows it.
    ''' </summary>
    Private Sub UpdatePageNumber(ByVal objViewer As AxXpdfViewer.AxXpdfViewer)
        Try
            Dim _intPhysicalPage As Integer
            Dim _intPageOnePos As Integer
            Dim _strNewPageNumber As String
            Dim _intTotalPages As Integer

            _intPhysicalPage = objViewer.currentPage
            _intTotalPages = objViewer.numPages

            If _intPhysicalPage = -99 Then
                txtPgNum.Text = ""
                Exit Sub
            End If

            'we need to subtract the number of pages before page one
            'from the page number AND from the number of pages:

            _intPageOnePos = m_objLogicClass.GetPageOnePosFromViewer(Me)

            _strNewPageNumber = m_objLogicClass.GetDisplayPageNum(_intPhysicalPage, _intPageOnePos, True)

            If _intPageOnePos < 0 Then
                _intTotalPages = _intTotalPages - _intPageOnePos
            Else
                _intTotalPages = _intTotalPages - (_intPageOnePos - 1)
            End If
            'don't show page/total pages box if less than page one 
            'as it looks stupid
            If _intPhysicalPage >= _intPageOnePos Then
                _intPhysicalPage = _intPhysicalPage - _intPageOnePos

                txtPgNum.Text = _strNewPageNumber & " of " & CStr(_intTotalPages)
            Else
                txtPgNum.Text = _strNewPageNumber

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Remembers the current split, then widens the hits panel to fill the whole group.
    ''' </summary>
    Private Sub ShowHitsPanelOnly()
        m_intVertSplitterPosition = panHitDetails.Width
        panHitDetails.Width = ugrpPanelHits.Width
    End Sub

    ''' <summary>
    ''' Restores the remembered split, or half the group width when none is saved or the saved width
    ''' would fill the group: in a group 1000 wide, a saved 0 or 1000 becomes 500. Choosing
    ''' hits-only and then preview-only saves the full width, so the split comes back at half.
    ''' </summary>
    Friend Sub ShowHitsAndPreviewPanels()
        'checks whether to display the previous width or to half 
        'the panel width; checks whether the location of the previous width
        'is greater than the width of the grpHitDetail panel:
        If (m_intVertSplitterPosition = 0 OrElse m_intVertSplitterPosition >= ugrpPanelHits.Width) Then
            m_intVertSplitterPosition = CInt(ugrpPanelHits.Width / 2)
        End If
        panHitDetails.Width = m_intVertSplitterPosition
    End Sub

    ''' <summary>
    ''' Remembers the current split, then shrinks the hits panel to width 0 so the preview takes all
    ''' the space.
    ''' </summary>
    Private Sub ShowPreviewPanelOnly()
        m_intVertSplitterPosition = panHitDetails.Width
        panHitDetails.Width = 0
    End Sub

#End Region


End Class
