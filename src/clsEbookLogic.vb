Imports System.IO
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.Outline
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' The e-book's logic behind frmMain, frmViewer and frmSearch: the start (registration check,
''' catalogue, copy-protection check), the settings kept between runs, the windows shown in
''' frmMain.panMain, the viewer jobs of the toolbar, and the search with its hit details and
''' highlighting.
''' </summary>
Public Class clsEbookLogic

#Region " Private Members "

    ' SaveSetting/GetSetting application name; this file uses the sections "Settings" and
    ' "Activation", the search the section "Search".
    Private Const m_strAppName As String = "CALTEVAN"
    Private Const m_strSettings As String = "Settings"

    Private m_frmMain As frmMain
    ' The book's catalogue, in file order.
    Private m_colDocuments As New List(Of clsDocumentInfo)
    ' Windows shown in frmMain.panMain; the last one is the last viewed, at the front.
    Private m_colOpenWindows As New List(Of Form)
    Private m_frmSearch As frmSearch
    ' Node key of the document shown in frmSearch's preview.
    Private m_strSearchPreviewKey As String

    Private m_clrPDFHighlight As Color = Color.Yellow
    Private m_clrGridHighlight As Color = Color.Red
    Private m_boolHighlighting As Boolean = True
    ' Page view of new viewers: continuous (True) or single page.
    Private m_boolContinuousMode As Boolean = True

    ' The licence parameter found by Pr; 0 until a check finds it.
    Private m_intParam As Integer

    ' Pages visited: document node key and page, with the position of the current entry.
    Private m_colHistory As New List(Of KeyValuePair(Of String, Integer))
    Private m_intHistoryPos As Integer = -1
    Private m_boolHistoryPageChange As Boolean

    ' The rectangle last selected in rectangle-select mode, in the viewer's pixels.
    Private m_boolRectSet As Boolean
    Private m_intRectX0 As Integer
    Private m_intRectY0 As Integer
    Private m_intRectX1 As Integer
    Private m_intRectY1 As Integer

#End Region

#Region " Start and End "

    Friend Sub init(ByVal frm As frmMain)

    ' Purpose : Keeps the main form, checks the registration of the viewer control and loads the
    '           book's catalogue. A registration that cannot be made ends the program after
    '           telling the user why.
    '
    ' Inputs  : frm = the main form

        Dim objRegister As New clsRegisterPDFViewer
        Dim sMsg As String = ""

        m_frmMain = frm

        objRegister.PathToOCX = Path.Combine(gPath, "XpdfViewer.ocx")
        If objRegister.CheckOCXRegistration(sMsg) = False Then
            MessageBox.Show(sMsg, "Mooring Equipment Guidelines", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End
        End If

        LoadProperties()

    End Sub

    Friend Sub term()

    ' Purpose : Keeps the main window's position and the preferences for the next run.

        Dim rctBounds As Rectangle

        Try
            With m_frmMain
                If .WindowState = FormWindowState.Normal Then
                    rctBounds = .Bounds
                Else
                    rctBounds = .RestoreBounds
                End If
                If rctBounds.Width > 0 AndAlso rctBounds.Height > 0 Then
                    SaveSetting(m_strAppName, m_strSettings, "WindowLeft", CStr(rctBounds.Left))
                    SaveSetting(m_strAppName, m_strSettings, "WindowTop", CStr(rctBounds.Top))
                    SaveSetting(m_strAppName, m_strSettings, "WindowWidth", CStr(rctBounds.Width))
                    SaveSetting(m_strAppName, m_strSettings, "WindowHeight", CStr(rctBounds.Height))
                End If
                SaveSetting(m_strAppName, m_strSettings, "WindowState", CStr(CInt(.WindowState)))
            End With

            SaveSetting(m_strAppName, m_strSettings, "TOCWidth", CStr(g_intTOCWidth))
            SaveSetting(m_strAppName, m_strSettings, "PDFHighlightColour", CStr(m_clrPDFHighlight.ToArgb))
            SaveSetting(m_strAppName, m_strSettings, "GridHighlightColour", CStr(m_clrGridHighlight.ToArgb))
            SaveSetting(m_strAppName, m_strSettings, "Highlighting", CStr(m_boolHighlighting))
            SaveSetting(m_strAppName, m_strSettings, "ContinuousMode", CStr(m_boolContinuousMode))
            ' The search window is hidden, never closed, so its options are kept here too.
            If Not m_frmSearch Is Nothing Then SaveSearchPrefs(m_frmSearch)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub LoadProperties()

    ' Purpose : Reads the catalogue (Properties.txt in gPath) into m_colDocuments. Lines starting
    '           with # are comments; every other line is one document:
    '           NodeKey|Title|FileName|Password|NumPages|Author|Subject|PageOnePos|CopyAllowed

        Dim strLine As String
        Dim strFields() As String
        Dim objDoc As clsDocumentInfo

        m_colDocuments.Clear()
        Try
            For Each strLine In File.ReadAllLines(Path.Combine(gPath, "Properties.txt"))
                If strLine.Trim = "" OrElse strLine.StartsWith("#") Then Continue For

                strFields = strLine.Split("|"c)
                objDoc = New clsDocumentInfo
                objDoc.DocNodeKey = strFields(0)
                objDoc.DocTitle = strFields(1)
                objDoc.DocFilename = strFields(2)
                objDoc.DocP = strFields(3)
                objDoc.DocNumPages = strFields(4)
                objDoc.DocAuthor = strFields(5)
                objDoc.DocSubject = strFields(6)
                objDoc.DocPageOnePos = CInt(strFields(7))
                objDoc.DocCopyAllowed = CBool(strFields(8))
                objDoc.DocIndex = CStr(m_colDocuments.Count)
                m_colDocuments.Add(objDoc)
            Next
        Catch ex As Exception
            ' A missing or damaged catalogue leaves the documents read so far; init must go on to
            ' the protection check.
        End Try

    End Sub

#End Region

#Region " Copy Protection "

    ''' <summary>
    ''' The check value that a former successful check kept; 0 when none was kept.
    ''' </summary>
    Friend Function ComputedPCV() As Integer
        Return CInt(Val(GetSetting(m_strAppName, "Activation", "PCV", "0")))
    End Function

    Friend Sub Pr()

    ' Purpose : The slow check run behind frmWaitLoad. It finds the licence parameter from the
    '           activation data that the publisher's installer keeps for this book. The project has
    '           no activation data and no means to read it, so the parameter stays 0 and the check
    '           refuses.

        Dim strActivation As String

        ' Lets the wait window paint while the check runs.
        Application.DoEvents()
        m_intParam = 0
        strActivation = GetSetting(m_strAppName, "Activation", "Data", "")

    End Sub

    ''' <summary>
    ''' The licence parameter that Pr found; 0 before Pr has run.
    ''' </summary>
    Friend Function GetParam() As Integer
        Return m_intParam
    End Function

    ''' <summary>
    ''' The second value kept by a former successful check; 0 when none was kept.
    ''' </summary>
    Friend Function GetVar() As Integer
        Return CInt(Val(GetSetting(m_strAppName, "Activation", "Var", "0")))
    End Function

#End Region

#Region " Settings "

    Friend Property IsTermsOfUseViewed() As Boolean
        Get
            Return CBool(GetSetting(m_strAppName, m_strSettings, "TermsOfUseViewed", "False"))
        End Get
        Set(ByVal Value As Boolean)
            SaveSetting(m_strAppName, m_strSettings, "TermsOfUseViewed", CStr(Value))
        End Set
    End Property

    Friend Property IsCopyToHDAsked() As Boolean
        Get
            Return CBool(GetSetting(m_strAppName, m_strSettings, "CopyToHDAsked", "False"))
        End Get
        Set(ByVal Value As Boolean)
            SaveSetting(m_strAppName, m_strSettings, "CopyToHDAsked", CStr(Value))
        End Set
    End Property

    Friend Sub GetWindowPosition(ByVal frm As Form)

    ' Purpose : Puts the form at the bounds and state that term kept. On a first run nothing is
    '           kept and the form keeps the designer's.
    '
    ' Inputs  : frm = the main form

        Dim intWidth As Integer
        Dim intHeight As Integer
        Dim intState As Integer

        Try
            intWidth = CInt(GetSetting(m_strAppName, m_strSettings, "WindowWidth", "0"))
            intHeight = CInt(GetSetting(m_strAppName, m_strSettings, "WindowHeight", "0"))
            If intWidth > 0 AndAlso intHeight > 0 Then
                frm.StartPosition = FormStartPosition.Manual
                frm.Bounds = New Rectangle(CInt(GetSetting(m_strAppName, m_strSettings, "WindowLeft", "0")), _
                                           CInt(GetSetting(m_strAppName, m_strSettings, "WindowTop", "0")), _
                                           intWidth, intHeight)
            End If

            ' A window closed while minimized opens as a normal one.
            intState = CInt(GetSetting(m_strAppName, m_strSettings, "WindowState", CStr(CInt(frm.WindowState))))
            If intState = FormWindowState.Maximized Then
                frm.WindowState = FormWindowState.Maximized
            Else
                frm.WindowState = FormWindowState.Normal
            End If
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub GetEbookPrefs()

    ' Purpose : Brings back the preferences that term kept: the bookmark pane's width, the
    '           highlight colours, highlighting on or off and the page view.

        Try
            g_intTOCWidth = CInt(GetSetting(m_strAppName, m_strSettings, "TOCWidth", CStr(g_intTOCWidth)))
            m_clrPDFHighlight = Color.FromArgb(CInt(GetSetting(m_strAppName, m_strSettings, "PDFHighlightColour", CStr(m_clrPDFHighlight.ToArgb))))
            m_clrGridHighlight = Color.FromArgb(CInt(GetSetting(m_strAppName, m_strSettings, "GridHighlightColour", CStr(m_clrGridHighlight.ToArgb))))
            m_boolHighlighting = CBool(GetSetting(m_strAppName, m_strSettings, "Highlighting", CStr(m_boolHighlighting)))
            m_boolContinuousMode = CBool(GetSetting(m_strAppName, m_strSettings, "ContinuousMode", CStr(m_boolContinuousMode)))

            ' The ToggleHighlight button is checked while highlighting is on.
            CType(m_frmMain.UltraToolbarsManager1.Tools("ToggleHighlight"), StateButtonTool).Checked = m_boolHighlighting
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region " CD and Hard Disk "

    Friend Function CheckIsRunningFromCD(ByVal strPath As String) As Boolean

    ' Purpose : Says whether the path lies on a CD-ROM drive.
    '
    ' Inputs  : strPath = the folder the book runs from

        Try
            Dim objDrive As New DriveInfo(Path.GetPathRoot(Path.GetFullPath(strPath)))
            Return objDrive.DriveType = DriveType.CDRom
        Catch ex As Exception
            Return False
        End Try

    End Function

    Friend Sub CopyToHardDisk()

    ' Purpose : Asks for a destination folder and copies the book's folder, with its subfolders,
    '           into a new folder of the book's name inside it. Tells the user where the book now
    '           is, or why the copy failed. A cancelled dialog copies nothing.

        Dim strSource As String
        Dim strDestination As String

        Try
            With m_frmMain.FolderBrowserDialog1
                .Description = "Choose the folder to copy the e-book to"
                If .ShowDialog(m_frmMain) <> DialogResult.OK Then Exit Sub

                strSource = gPath.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
                strDestination = Path.Combine(.SelectedPath, Path.GetFileName(strSource))
            End With

            CopyFolder(strSource, strDestination)

            MessageBox.Show("The e-book has been copied to " & strDestination & vbCrLf & vbCrLf & _
                "Start it from that folder to read the book without the CD.", _
                "Copy To Hard Disk", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("The e-book could not be copied to your hard disk:" & vbCrLf & ex.Message, _
                "Copy To Hard Disk", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub CopyFolder(ByVal strSource As String, ByVal strDestination As String)

    ' Purpose : Copies a folder's files and subfolders. The lists are taken before the destination
    '           is made, so a destination inside the source is not copied into itself.

        Dim strFiles() As String = Directory.GetFiles(strSource)
        Dim strFolders() As String = Directory.GetDirectories(strSource)
        Dim strItem As String

        Directory.CreateDirectory(strDestination)
        For Each strItem In strFiles
            File.Copy(strItem, Path.Combine(strDestination, Path.GetFileName(strItem)), True)
        Next
        For Each strItem In strFolders
            CopyFolder(strItem, Path.Combine(strDestination, Path.GetFileName(strItem)))
        Next

    End Sub

#End Region

#Region " Windows "

    Private Function GetDocument(ByVal strKey As String) As clsDocumentInfo
        For Each objDoc As clsDocumentInfo In m_colDocuments
            If objDoc.DocNodeKey = strKey Then Return objDoc
        Next
        Return Nothing
    End Function

    Private Sub ShowInMainWindow(ByVal frm As Form)

    ' Purpose : Shows a window inside frmMain.panMain, in front of the others, and makes it the
    '           last viewed. The first time it becomes a borderless child window filling the panel.

        If Not m_frmMain.panMain.Controls.Contains(frm) Then
            frm.TopLevel = False
            frm.FormBorderStyle = FormBorderStyle.None
            frm.Dock = DockStyle.Fill
            m_frmMain.panMain.Controls.Add(frm)
        End If
        frm.Show()
        frm.BringToFront()

        m_colOpenWindows.Remove(frm)
        m_colOpenWindows.Add(frm)
        UpdateBookmarksButton()

    End Sub

    Private Function GetActiveWindow() As Form
        If m_colOpenWindows.Count = 0 Then Return Nothing
        Return m_colOpenWindows(m_colOpenWindows.Count - 1)
    End Function

    Private Function GetActiveViewer() As AxXpdfViewer.AxXpdfViewer
        Dim frm As Form = GetActiveWindow()

        If TypeOf frm Is frmViewer Then Return CType(frm, frmViewer).AxXpdfViewer1
        If TypeOf frm Is frmSearch Then Return CType(frm, frmSearch).AxXpdfViewer1
        Return Nothing
    End Function

    Friend Sub OpenLastViewedWindow()

    ' Purpose : Brings the last viewed of the open windows to the front.

        Try
            If m_colOpenWindows.Count > 0 Then
                ShowInMainWindow(m_colOpenWindows(m_colOpenWindows.Count - 1))
            End If
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub RemoveMeFromOpenBooks(ByVal objTag As Object)

    ' Purpose : Forgets a closed window.
    '
    ' Inputs  : objTag = the window's Tag: a viewer's document key, or "SEARCH"

        Dim i As Integer

        For i = m_colOpenWindows.Count - 1 To 0 Step -1
            If CStr(m_colOpenWindows(i).Tag) = CStr(objTag) Then
                m_colOpenWindows.RemoveAt(i)
            End If
        Next
        If CStr(objTag) = "SEARCH" Then
            m_frmSearch = Nothing
        End If

    End Sub

    Friend Sub OpenBook(ByVal strKey As String, ByVal intPage As Integer)

    ' Purpose : Shows a document of the catalogue at a page. An open viewer of the document comes
    '           to the front; otherwise a new viewer opens it, with the PDF's outline in its
    '           bookmark pane.
    '
    ' Inputs  : strKey  = the document's node key
    '           intPage = the physical page to show

        Dim objDoc As clsDocumentInfo
        Dim frm As frmViewer = Nothing
        Dim boolHasOutline As Boolean
        Dim boolWasHistoryPageChange As Boolean = m_boolHistoryPageChange
        Dim intTOCWidth As Integer

        Try
            objDoc = GetDocument(strKey)
            If objDoc Is Nothing Then Exit Sub

            g_boolCopyAllowed = objDoc.DocCopyAllowed

            For Each frmOpen As Form In m_colOpenWindows
                If TypeOf frmOpen Is frmViewer AndAlso CStr(frmOpen.Tag) = strKey Then
                    frm = CType(frmOpen, frmViewer)
                End If
            Next

            ' The pages passed on the way are not history; the page reached is added below.
            m_boolHistoryPageChange = True

            If frm Is Nothing Then
                frm = New frmViewer
                frm.Tag = strKey
                frm.Text = objDoc.DocTitle
                frm.LogicClass = Me
                frm.SetParentForm = m_frmMain

                ' The pane opens before the form is first shown, so that its Load restores the
                ' kept width.
                boolHasOutline = LoadPDFBookmarks(frm.utvPDFBookmarks, Path.Combine(gPath, objDoc.DocFilename), objDoc.DocP)
                If boolHasOutline Then
                    frm.EnableTOC()
                End If

                ShowInMainWindow(frm)

                If Not boolHasOutline Then
                    ' Closing the pane of a shown form changes g_intTOCWidth; the kept width is
                    ' for the books that have one.
                    intTOCWidth = g_intTOCWidth
                    frm.DisableTOC()
                    g_intTOCWidth = intTOCWidth
                End If
                frm.AxXpdfViewer1.continuousMode = m_boolContinuousMode
                frm.LoadPDF(Path.Combine(gPath, objDoc.DocFilename), objDoc.DocP)
            Else
                ShowInMainWindow(frm)
            End If

            frm.AxXpdfViewer1.currentPage = intPage
            UpdateBookmarksButton()
        Catch ex As Exception
            MessageBox.Show("The document could not be opened:" & vbCrLf & ex.Message, "Open Document", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            m_boolHistoryPageChange = boolWasHistoryPageChange
        End Try

        If Not m_boolHistoryPageChange Then
            AddHistoryPage()
        End If

    End Sub

    Private Function LoadPDFBookmarks(ByVal objTree As UltraTree, ByVal strFilename As String, ByVal strP As String) As Boolean

    ' Purpose : Fills the tree with the PDF's outline. Each node's Tag holds the bookmark's page
    '           and running number.
    '
    ' Returns : True when the PDF has an outline

        Dim objBookmarks As Bookmarks = Nothing
        Dim intBookmark As Integer = 0

        objTree.Nodes.Clear()
        Using objPDF As PdfDocument = PdfDocument.Open(strFilename, New ParsingOptions With {.Password = If(strP, "")})
            If objPDF.TryGetBookmarks(objBookmarks) Then
                AddBookmarkNodes(objTree.Nodes, objBookmarks.Roots, intBookmark)
            End If
        End Using

        Return objTree.Nodes.Count > 0

    End Function

    Private Sub AddBookmarkNodes(ByVal colNodes As TreeNodesCollection, ByVal colBookmarks As IReadOnlyList(Of BookmarkNode), ByRef intBookmark As Integer)
        Dim objNode As UltraTreeNode
        Dim objData As clsBookmarkData

        For Each objBookmark As BookmarkNode In colBookmarks
            intBookmark += 1
            objNode = colNodes.Add("BM" & intBookmark, objBookmark.Title)
            If TypeOf objBookmark Is DocumentBookmarkNode Then
                objData = New clsBookmarkData
                objData.iPage = CType(objBookmark, DocumentBookmarkNode).PageNumber
                objData.iBookmark = intBookmark
                objNode.Tag = objData
            End If
            AddBookmarkNodes(objNode.Nodes, objBookmark.Children, intBookmark)
        Next
    End Sub

#End Region

#Region " Page Numbers "

    Friend Function GetPageOnePosFromViewer(ByVal frm As Form) As Integer

    ' Purpose : The physical page on which printed page one stands, for the document the form
    '           shows: a viewer's own document, or the document in the search preview.

        Dim objDoc As clsDocumentInfo

        If TypeOf frm Is frmSearch Then
            objDoc = GetDocument(m_strSearchPreviewKey)
        Else
            objDoc = GetDocument(CStr(frm.Tag))
        End If
        If objDoc Is Nothing Then Return 1
        Return objDoc.DocPageOnePos

    End Function

    Friend Function GetDisplayPageNum(ByVal intPage As Integer, ByVal intPageOnePos As Integer, ByVal boolLowerCase As Boolean) As String

    ' Purpose : The printed label of a physical page: a roman numeral before page one, from page
    '           one on the arabic number (page - pos + 1, or page - pos for a negative pos). This is
    '           the inverse of the forms' GoToPage.
    '
    ' Inputs  : boolLowerCase = roman numerals in lower case (as printed in the book)

        Dim strRoman As String

        If intPage < intPageOnePos Then
            strRoman = ArabicToRoman(intPage)
            If boolLowerCase Then strRoman = strRoman.ToLower
            Return strRoman
        End If
        If intPageOnePos < 0 Then
            Return CStr(intPage - intPageOnePos)
        End If
        Return CStr(intPage - intPageOnePos + 1)

    End Function

    Friend Function RomanToArabic(ByVal strRoman As String) As Integer

    ' Purpose : The value of a roman numeral in either case; 0 for anything that is not one.

        Dim strLetters As String = "IVXLCDM"
        Dim intValues() As Integer = {1, 5, 10, 50, 100, 500, 1000}
        Dim intTotal As Integer = 0
        Dim intValue As Integer
        Dim intNext As Integer
        Dim i As Integer

        If strRoman Is Nothing OrElse strRoman = "" Then Return 0
        strRoman = strRoman.ToUpper

        For i = 0 To strRoman.Length - 1
            If strLetters.IndexOf(strRoman.Chars(i)) < 0 Then Return 0
            intValue = intValues(strLetters.IndexOf(strRoman.Chars(i)))
            intNext = 0
            If i < strRoman.Length - 1 AndAlso strLetters.IndexOf(strRoman.Chars(i + 1)) >= 0 Then
                intNext = intValues(strLetters.IndexOf(strRoman.Chars(i + 1)))
            End If
            If intValue < intNext Then
                intTotal -= intValue
            Else
                intTotal += intValue
            End If
        Next

        ' Only a numeral written the usual way counts ("iiii" or "vx" do not).
        If ArabicToRoman(intTotal) <> strRoman Then Return 0
        Return intTotal

    End Function

    Private Function ArabicToRoman(ByVal intNumber As Integer) As String
        Dim intValues() As Integer = {1000, 900, 500, 400, 100, 90, 50, 40, 10, 9, 5, 4, 1}
        Dim strNumerals() As String = {"M", "CM", "D", "CD", "C", "XC", "L", "XL", "X", "IX", "V", "IV", "I"}
        Dim strRoman As String = ""
        Dim i As Integer

        For i = 0 To intValues.Length - 1
            Do While intNumber >= intValues(i)
                strRoman &= strNumerals(i)
                intNumber -= intValues(i)
            Loop
        Next
        Return strRoman
    End Function

#End Region

#Region " History "

    Friend ReadOnly Property IsHistoryPageChange() As Boolean
        Get
            Return m_boolHistoryPageChange
        End Get
    End Property

    Friend Sub AddHistoryPage()

    ' Purpose : Records the active document and page after the current history entry, dropping
    '           the entries ahead of it.

        Dim frm As frmViewer
        Dim objEntry As KeyValuePair(Of String, Integer)

        Try
            frm = TryCast(GetActiveWindow(), frmViewer)
            If frm Is Nothing OrElse frm.AxXpdfViewer1.currentPage < 1 Then Exit Sub

            objEntry = New KeyValuePair(Of String, Integer)(CStr(frm.Tag), frm.AxXpdfViewer1.currentPage)
            If m_intHistoryPos >= 0 AndAlso m_colHistory(m_intHistoryPos).Equals(objEntry) Then Exit Sub

            m_colHistory.RemoveRange(m_intHistoryPos + 1, m_colHistory.Count - m_intHistoryPos - 1)
            m_colHistory.Add(objEntry)
            m_intHistoryPos = m_colHistory.Count - 1
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub HistoryBack()
        If m_intHistoryPos > 0 Then
            GoToHistoryEntry(m_intHistoryPos - 1)
        End If
    End Sub

    Friend Sub HistoryForward()
        If m_intHistoryPos < m_colHistory.Count - 1 Then
            GoToHistoryEntry(m_intHistoryPos + 1)
        End If
    End Sub

    Private Sub GoToHistoryEntry(ByVal intPos As Integer)

    ' Purpose : Shows a history entry, opening its document when it is not the active one. The
    '           page changes on the way are not recorded.

        m_boolHistoryPageChange = True
        Try
            m_intHistoryPos = intPos
            OpenBook(m_colHistory(intPos).Key, m_colHistory(intPos).Value)
        Finally
            m_boolHistoryPageChange = False
        End Try

    End Sub

#End Region

#Region " Viewer Jobs "

    Friend Sub ZoomIn()

    ' Purpose : Zooms the active viewer to the next larger percentage of the zoom list.

        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()
        Dim cboZoom As ComboBoxTool
        Dim intCurrent As Integer
        Dim i As Integer

        Try
            If objViewer Is Nothing Then Exit Sub
            cboZoom = CType(m_frmMain.UltraToolbarsManager1.Tools("ZoomPercentage"), ComboBoxTool)
            intCurrent = GetZoomPercent(objViewer)

            For i = 0 To cboZoom.ValueList.ValueListItems.Count - 1
                If CInt(cboZoom.ValueList.ValueListItems(i).DataValue) > intCurrent Then
                    SetZoomFromList(objViewer, cboZoom, i)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub ZoomOut()

    ' Purpose : Zooms the active viewer to the next smaller percentage of the zoom list.

        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()
        Dim cboZoom As ComboBoxTool
        Dim intCurrent As Integer
        Dim intValue As Integer
        Dim i As Integer

        Try
            If objViewer Is Nothing Then Exit Sub
            cboZoom = CType(m_frmMain.UltraToolbarsManager1.Tools("ZoomPercentage"), ComboBoxTool)
            intCurrent = GetZoomPercent(objViewer)

            For i = cboZoom.ValueList.ValueListItems.Count - 1 To 0 Step -1
                intValue = CInt(cboZoom.ValueList.ValueListItems(i).DataValue)
                If intValue > 0 AndAlso intValue < intCurrent Then
                    SetZoomFromList(objViewer, cboZoom, i)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Function GetZoomPercent(ByVal objViewer As AxXpdfViewer.AxXpdfViewer) As Integer
        ' Fit page and fit width count as 100 % for stepping.
        If objViewer.zoom > 0 Then Return objViewer.zoom
        Return 100
    End Function

    Private Sub SetZoomFromList(ByVal objViewer As AxXpdfViewer.AxXpdfViewer, ByVal cboZoom As ComboBoxTool, ByVal intIndex As Integer)
        objViewer.zoom = CInt(cboZoom.ValueList.ValueListItems(intIndex).DataValue)
        cboZoom.ValueList.SelectedIndex = intIndex
    End Sub

    Friend Sub SetDocZoom(ByVal intZoom As Integer)

    ' Purpose : Sets the active viewer's zoom.
    '
    ' Inputs  : intZoom = a percentage (> 0), -1 fit page or -2 fit width

        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()

        If objViewer Is Nothing Then Exit Sub
        If intZoom > 0 OrElse intZoom = -1 OrElse intZoom = -2 Then
            objViewer.zoom = intZoom
        End If

    End Sub

    Friend Sub DocRotateCW()
        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()

        If objViewer Is Nothing Then Exit Sub
        objViewer.rotate = (objViewer.rotate + 90) Mod 360
    End Sub

    Friend Sub DocRotateAntiCW()
        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()

        If objViewer Is Nothing Then Exit Sub
        objViewer.rotate = (objViewer.rotate + 270) Mod 360
    End Sub

    Friend Sub SetDocRotate(ByVal intAngle As Integer)

    ' Purpose : Turns the active viewer to an angle, rounded down to 0, 90, 180 or 270.

        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()

        If objViewer Is Nothing Then Exit Sub
        objViewer.rotate = ((((intAngle Mod 360) + 360) Mod 360) \ 90) * 90

    End Sub

    Friend Sub SelectArea()

    ' Purpose : Switches rectangle-select mode of the active viewer on or off, following the
    '           SelectArea state button (its click has already changed Checked).

        Dim boolOn As Boolean
        Dim frm As Form = GetActiveWindow()

        Try
            boolOn = CType(m_frmMain.UltraToolbarsManager1.Tools("SelectArea"), StateButtonTool).Checked

            If TypeOf frm Is frmViewer Then
                CType(frm, frmViewer).SelectRectMode = boolOn
            ElseIf TypeOf frm Is frmSearch Then
                CType(frm, frmSearch).SelectRectMode = boolOn
            End If
            If Not GetActiveViewer() Is Nothing Then
                GetActiveViewer().selectMode = boolOn
            End If
            m_frmMain.SelectRectMode = boolOn
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub SetRectangleCoords()

    ' Purpose : Keeps the rectangle just selected in the active viewer (called on selectDone).

        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()
        Dim x0, y0, x1, y1 As Integer

        If objViewer Is Nothing Then Exit Sub
        m_boolRectSet = objViewer.getSelection(x0, y0, x1, y1)
        m_intRectX0 = Math.Min(x0, x1)
        m_intRectY0 = Math.Min(y0, y1)
        m_intRectX1 = Math.Max(x0, x1)
        m_intRectY1 = Math.Max(y0, y1)

    End Sub

    Friend Sub ZoomToRect()

    ' Purpose : Zooms the active viewer so that the kept rectangle fills it.

        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()

        If objViewer Is Nothing Then Exit Sub
        If Not m_boolRectSet Then
            MessageBox.Show("Use Select Area to mark the area to zoom to first.", "Zoom To Selection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        objViewer.zoomToRect(m_intRectX0, m_intRectY0, m_intRectX1, m_intRectY1)

    End Sub

    Friend Sub ClearRectangleCoords()

    ' Purpose : Forgets the kept rectangle and clears the active viewer's selection.

        m_boolRectSet = False
        If Not GetActiveViewer() Is Nothing Then
            GetActiveViewer().clearSelection()
        End If

    End Sub

    Friend Sub CopyRect()

    ' Purpose : Puts a picture of the selected area on the clipboard.

        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()
        Dim bmpSelection As Bitmap

        If objViewer Is Nothing Then Exit Sub
        bmpSelection = objViewer.getSelectionImage()
        If bmpSelection Is Nothing Then
            MessageBox.Show("Use Select Area to mark the area to copy first.", "Snapshot", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Clipboard.SetImage(bmpSelection)

    End Sub

    Friend Sub ExtractText()

    ' Purpose : Puts the selected text, or the current page's text where nothing is selected, on
    '           the clipboard.

        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()
        Dim strText As String

        If objViewer Is Nothing Then Exit Sub

        strText = objViewer.getSelectedText()
        If strText = "" Then
            strText = objViewer.getPageText(objViewer.currentPage)
        End If
        If strText = "" Then
            MessageBox.Show("There is no text to copy on this page.", "Copy Text", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Clipboard.SetText(strText)

    End Sub

    Friend Sub FindInPage(ByVal boolForward As Boolean)

    ' Purpose : Finds the text of the toolbar's find box in the active document, after (or
    '           before) the last hit, goes to its page and selects it.
    '
    ' Inputs  : boolForward = True for the next hit, False for the previous one

        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()
        Dim strText As String

        If objViewer Is Nothing Then Exit Sub
        strText = CType(m_frmMain.UltraToolbarsManager1.Tools("FindTextBox"), TextBoxTool).Text
        If strText Is Nothing OrElse strText.Trim = "" Then
            MessageBox.Show("Type the text to find in the Find box.", "Find", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If objViewer.findText(strText, Not boolForward) = False Then
            MessageBox.Show("'" & strText & "' was not found.", "Find", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Friend Sub TogglePageView()

    ' Purpose : Switches the active viewer between continuous and single-page view. A viewer's
    '           choice is kept for the viewers opened later.

        Dim objViewer As AxXpdfViewer.AxXpdfViewer = GetActiveViewer()

        If objViewer Is Nothing Then Exit Sub
        objViewer.continuousMode = Not objViewer.continuousMode
        If TypeOf GetActiveWindow() Is frmViewer Then
            m_boolContinuousMode = objViewer.continuousMode
        End If

    End Sub

#End Region

#Region " Bookmarks "

    Friend ReadOnly Property IsTreeVisible() As Boolean
        Get
            Dim frm As frmViewer = TryCast(GetActiveWindow(), frmViewer)
            Return Not frm Is Nothing AndAlso frm.BookmarksShowing
        End Get
    End Property

    Friend Sub HidePDFBookmarks()

    ' Purpose : Hides the active viewer's bookmark pane.

        Dim frm As frmViewer = TryCast(GetActiveWindow(), frmViewer)
        Dim intTOCWidth As Integer = g_intTOCWidth

        If Not frm Is Nothing AndAlso frm.BookmarksShowing Then
            frm.HideFlyout()
            ' The hidden pane's zero width is not the width to keep.
            g_intTOCWidth = intTOCWidth
        End If
        UpdateBookmarksButton()

    End Sub

    Friend Sub ShowPDFBookmarks()

    ' Purpose : Shows the active viewer's bookmark pane, where its PDF has an outline.

        Dim frm As frmViewer = TryCast(GetActiveWindow(), frmViewer)

        If Not frm Is Nothing AndAlso Not frm.BookmarksShowing AndAlso CStr(frm.utvPDFBookmarks.Tag) <> "NO_TREE" Then
            frm.ShowFlyout()
        End If
        UpdateBookmarksButton()

    End Sub

    Private Sub UpdateBookmarksButton()

    ' Purpose : Keeps the Bookmarks state button checked while the active window's pane shows.

        Try
            CType(m_frmMain.UltraToolbarsManager1.Tools("Bookmarks"), StateButtonTool).Checked = IsTreeVisible
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub SetMaxLabelWidth(ByVal objTree As UltraTree)

    ' Purpose : Fits the node labels to the tree's width, so that long bookmarks wrap.

        objTree.Override.MaxLabelWidth = Math.Max(0, objTree.Width - (objTree.Indent * 2))

    End Sub

    Friend Sub CollapseTree()
        Dim frm As frmViewer = TryCast(GetActiveWindow(), frmViewer)

        If Not frm Is Nothing Then
            frm.utvPDFBookmarks.CollapseAll()
        End If
    End Sub

    Friend Sub ExpandTree()
        Dim frm As frmViewer = TryCast(GetActiveWindow(), frmViewer)

        If Not frm Is Nothing Then
            frm.utvPDFBookmarks.ExpandAll()
        End If
    End Sub

#End Region

#Region " Search Members "

    ''' <summary>
    ''' One hit of the last search. A hit is one match on one page:
    '''  - Any Words: each occurrence of a search word;
    '''  - Exact Phrase: each occurrence of the phrase;
    '''  - All Words (with or without Near) and Expert: the query is about the page as a whole,
    '''    so a page that satisfies it counts once. Its span is the shortest run of words holding
    '''    every search word (All Words, Near) or the first word or phrase found (Expert).
    ''' </summary>
    Private Class clsSearchHit
        Friend Doc As clsDocumentInfo
        Friend Page As Integer
        Friend SpanStart As Integer
        Friend SpanEnd As Integer
    End Class

    ''' <summary>
    ''' One word of the query: the word and, with Synonyms, the words of its groups (all
    ''' normalised), with their stems and Soundex codes.
    ''' </summary>
    Private Class clsQueryWord
        Friend Words As New List(Of String)
        Friend Stems As New HashSet(Of String)
        Friend Sounds As New HashSet(Of String)
    End Class

    ''' <summary>
    ''' One token of an Expert query: Op is "AND", "OR" or "NOT", or "" for a word or a quoted
    ''' phrase held in Words.
    ''' </summary>
    Private Class clsExpertTerm
        Friend Op As String = ""
        Friend Words As New List(Of clsQueryWord)
    End Class

    Private m_boolSearchCancelled As Boolean
    Private m_colSearchHits As New List(Of clsSearchHit)
    ' Each searched document's pages as lists of words (keyed by node key), for the hit context.
    Private m_dicPageWords As New Dictionary(Of String, List(Of String()))
    ' The indexes of the matched words on each page with hits, keyed "nodekey|page".
    Private m_dicMatchedWords As New Dictionary(Of String, HashSet(Of Integer))
    ' The matched words of the last search, as setHighlight takes them.
    Private m_arrSearchWords As String() = {}
    Private m_objStemmer As New Lucene.Net.Tartarus.Snowball.Ext.EnglishStemmer

    ' The options of the last search.
    Private m_strSearchMode As String
    Private m_colQueryWords As List(Of clsQueryWord)
    Private m_colExpertTerms As List(Of clsExpertTerm)
    Private m_boolSearchStemming As Boolean
    Private m_intSearchFuzziness As Integer
    Private m_boolSearchPhonic As Boolean
    Private m_boolSearchSynonyms As Boolean
    Private m_intSearchNear As Integer
    Private m_intSearchContext As Integer

    ' The page being searched: its words normalised, and their stems and Soundex codes when
    ' those options are on.
    Private m_arrPageNorm As String()
    Private m_arrPageStems As String()
    Private m_arrPageSounds As String()

    Friend Property SearchCancelled() As Boolean
        Get
            Return m_boolSearchCancelled
        End Get
        Set(ByVal Value As Boolean)
            m_boolSearchCancelled = Value
        End Set
    End Property

    Friend Sub ToggleSearchMode(ByVal strState As String, ByVal boolFlag As Boolean)

    ' Purpose : Shows the search window at the front of the main window as the last viewed window
    '           ("RESHOW"), making it the first time, or hides it and brings back the last viewed
    '           other window ("HIDE").
    '
    ' Inputs  : strState = "RESHOW" or "HIDE"
    '           boolFlag = not used (every caller passes False)

        Try
            Select Case strState
                Case "RESHOW"
                    If m_frmSearch Is Nothing Then
                        m_frmSearch = New frmSearch
                        m_frmSearch.LogicClass = Me
                        m_frmSearch.SetParentForm = m_frmMain
                        GetSearchPrefs(m_frmSearch)
                    End If
                    ShowInMainWindow(m_frmSearch)
                Case "HIDE"
                    If m_frmSearch IsNot Nothing Then
                        m_frmSearch.Hide()
                        m_colOpenWindows.Remove(m_frmSearch)
                    End If
                    OpenLastViewedWindow()
            End Select
        Catch ex As Exception
            MessageBox.Show("Error in ToggleSearchMode" & vbCrLf & ex.Message, "Error in ToggleSearchMode", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Friend Sub SimulateSearchButtonClick(ByVal strState As String, ByVal boolFlag As Boolean)

    ' Purpose : Does what a click on the toolbar's Search button does for the given state, and
    '           leaves the button as frmMain's handler would: checked with Tag "HIDE" while the
    '           search window shows, unchecked with Tag "RESHOW" once it is hidden.
    '
    ' Inputs  : strState = "RESHOW", or "HIDE" / "CLOSE" (both hide the search window)
    '           boolFlag = passed on to ToggleSearchMode

        Dim stbSearch As Infragistics.Win.UltraWinToolbars.StateButtonTool

        Try
            stbSearch = CType(m_frmMain.UltraToolbarsManager1.Tools("Search"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
            If strState = "RESHOW" Then
                stbSearch.Checked = True
                stbSearch.Tag = "HIDE"
                ToggleSearchMode("RESHOW", boolFlag)
            Else
                stbSearch.Checked = False
                stbSearch.Tag = "RESHOW"
                ToggleSearchMode("HIDE", boolFlag)
            End If
        Catch ex As Exception
            MessageBox.Show("Error in SimulateSearchButtonClick" & vbCrLf & ex.Message, "Error in SimulateSearchButtonClick", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Friend Function GetSearchResults() As Long

    ' Purpose : Searches every document of the catalogue page by page for the term and options of
    '           the search window, letting events run between pages so that Cancel can stop it.
    '
    ' Returns : the number of hits (see clsSearchHit); 0 for none, an empty term or a cancelled
    '           search

        Dim strTerm As String
        Dim colPages As List(Of String())
        Dim arrWords As String()
        Dim colWords As List(Of String)
        Dim colFound As New HashSet(Of String)

        Try
            m_boolSearchCancelled = False
            m_colSearchHits.Clear()
            m_dicPageWords.Clear()
            m_dicMatchedWords.Clear()
            m_arrSearchWords = New String() {}

            strTerm = m_frmSearch.txtSearchTerm.Text.Trim()
            ReadSearchOptions(m_frmSearch)
            If m_strSearchMode = "Expert" Then
                m_colExpertTerms = BuildExpertQuery(strTerm)
            Else
                m_colQueryWords = BuildQuery(strTerm)
            End If
            If (m_strSearchMode = "Expert" AndAlso Not m_colExpertTerms.Exists(Function(t) t.Op = "")) OrElse _
               (m_strSearchMode <> "Expert" AndAlso m_colQueryWords.Count = 0) Then
                MessageBox.Show("Please type the word or words to search for.", "Search", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return 0
            End If

            ' Cancel and Search sit at the same position; only one shows at a time.
            m_frmSearch.cmdDoSearch.Visible = False
            m_frmSearch.cmdCancelSearch.Visible = True
            m_frmSearch.Cursor = Cursors.WaitCursor

            For Each objDoc As clsDocumentInfo In m_colDocuments
                colPages = New List(Of String())
                Using objPdf As PdfDocument = PdfDocument.Open(Path.Combine(gPath, objDoc.DocFilename), New ParsingOptions With {.Password = If(objDoc.DocP, "")})
                    For intPage As Integer = 1 To objPdf.NumberOfPages
                        colWords = New List(Of String)
                        For Each objWord In objPdf.GetPage(intPage).GetWords()
                            If Not String.IsNullOrWhiteSpace(objWord.Text) Then colWords.Add(objWord.Text)
                        Next
                        arrWords = colWords.ToArray()
                        colPages.Add(arrWords)
                        SearchPage(objDoc, intPage, arrWords)

                        Application.DoEvents()
                        If m_boolSearchCancelled Then
                            m_colSearchHits.Clear()
                            m_frmSearch.ShowSearchCancelledLabel()
                            Return 0
                        End If
                    Next
                End Using
                m_dicPageWords(objDoc.DocNodeKey) = colPages
            Next

            If m_colSearchHits.Count = 0 Then
                m_frmSearch.ShowNoResultsLabel()
                Return 0
            End If

            ' The words to highlight in the PDF are the page words that matched.
            For Each strKey As String In m_dicMatchedWords.Keys
                colPages = m_dicPageWords(strKey.Substring(0, strKey.LastIndexOf("|"c)))
                arrWords = colPages(CInt(strKey.Substring(strKey.LastIndexOf("|"c) + 1)) - 1)
                For Each intPos As Integer In m_dicMatchedWords(strKey)
                    colFound.Add(NormaliseWord(arrWords(intPos)))
                Next
            Next
            m_arrSearchWords = New List(Of String)(colFound).ToArray()

            m_frmSearch.Cursor = Cursors.Default
            m_frmSearch.ugrpHitDetails.Text = "Hit Details"
            m_frmSearch.cmdCancelSearch.Visible = False
            m_frmSearch.cmdDoSearch.Visible = True
            Return m_colSearchHits.Count

        Catch ex As Exception
            m_frmSearch.Cursor = Cursors.Default
            m_frmSearch.cmdCancelSearch.Visible = False
            m_frmSearch.cmdDoSearch.Visible = True
            MessageBox.Show("Error in GetSearchResults" & vbCrLf & ex.Message, "Error in GetSearchResults", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return 0
        End Try

    End Function

    Friend Sub ShowHitDetails()

    ' Purpose : Fills the hit details with the last search's hits, document by document: the
    '           title, then for each hit a "Page: label" link on its own line and the hit's
    '           context, with a "page break" link wherever the context runs on into the next page
    '           (frmSearch.txHitDetails_HypertextLinkClicked reads these links). Shows the first
    '           hit's page in the preview, its words highlighted while highlighting is on.

        Dim objHTML As New StringBuilder
        Dim objDoc As clsDocumentInfo = Nothing
        Dim objFirst As clsSearchHit

        Try
            If m_colSearchHits.Count = 0 Then Exit Sub

            objHTML.Append("<html><body><font face='Verdana' size='2'>")
            For Each objHit As clsSearchHit In m_colSearchHits
                If objHit.Doc IsNot objDoc Then
                    objDoc = objHit.Doc
                    objHTML.Append("<b>" & System.Net.WebUtility.HtmlEncode(objDoc.DocTitle) & "</b><br><br>")
                End If
                ' The label must end its line: the link handler cuts the label at the line end.
                objHTML.Append("<a href='#'>Page: " & GetDisplayPageNum(objHit.Page, objDoc.DocPageOnePos, True) & "</a><br>")
                objHTML.Append(GetHitContext(objHit))
                objHTML.Append("<br><br>")
            Next
            objHTML.Append("</font></body></html>")
            m_frmSearch.txHitDetails.Load(objHTML.ToString(), TXTextControl.StringStreamType.HTMLFormat)

            ' The link handler maps labels within the preview's document, which is set first
            ' because loading raises pageChange.
            objFirst = m_colSearchHits(0)
            m_strSearchPreviewKey = objFirst.Doc.DocNodeKey
            With m_frmSearch.AxXpdfViewer1
                .loadFileWithPassword(Path.Combine(gPath, objFirst.Doc.DocFilename), objFirst.Doc.DocP)
                .currentPage = objFirst.Page
                If m_boolHighlighting Then
                    .setHighlight(m_arrSearchWords, m_clrPDFHighlight)
                Else
                    .setHighlight(Nothing, m_clrPDFHighlight)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Error in ShowHitDetails" & vbCrLf & ex.Message, "Error in ShowHitDetails", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Friend Sub HighlightingOn()

    ' Purpose : Turns highlighting on and shows the last search's words in the active viewer in
    '           the PDF highlight colour.

        Dim objViewer As AxXpdfViewer.AxXpdfViewer

        Try
            m_boolHighlighting = True
            objViewer = GetActiveViewer()
            If objViewer IsNot Nothing Then objViewer.setHighlight(m_arrSearchWords, m_clrPDFHighlight)
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub HighlightingOff()

    ' Purpose : Turns highlighting off and clears it from the active viewer.

        Dim objViewer As AxXpdfViewer.AxXpdfViewer

        Try
            m_boolHighlighting = False
            objViewer = GetActiveViewer()
            If objViewer IsNot Nothing Then objViewer.setHighlight(Nothing, m_clrPDFHighlight)
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub SetHighlightColour(ByVal frm As frmSearch)

    ' Purpose : Opens the highlight colour dialog at the current colours. On OK takes its PDF
    '           colour (the sample's background) and grid colour (the sample's text colour) into
    '           the search window's swatches and the kept preferences; Cancel changes nothing.
    '
    ' Inputs  : frm = the search window

        Dim frmColour As New frmHighlightColour

        Try
            frmColour.lblPDFHighlightColour.BackColor = m_clrPDFHighlight
            frmColour.lblGridHighlightColour.ForeColor = m_clrGridHighlight
            If frmColour.ShowDialog() = DialogResult.OK Then
                m_clrPDFHighlight = frmColour.lblPDFHighlightColour.BackColor
                m_clrGridHighlight = frmColour.lblGridHighlightColour.ForeColor
                frm.picPDFHighlightColour.BackColor = m_clrPDFHighlight
                frm.picGridHighlightColour.BackColor = m_clrGridHighlight
                ' Kept where GetEbookPrefs reads them.
                SaveSetting(m_strAppName, m_strSettings, "PDFHighlightColour", CStr(m_clrPDFHighlight.ToArgb()))
                SaveSetting(m_strAppName, m_strSettings, "GridHighlightColour", CStr(m_clrGridHighlight.ToArgb()))
                If m_boolHighlighting Then frm.AxXpdfViewer1.setHighlight(m_arrSearchWords, m_clrPDFHighlight)
            End If
        Finally
            frmColour.Dispose()
        End Try

    End Sub

    Friend Sub SaveSearchPrefs(ByVal frm As frmSearch)

    ' Purpose : Keeps the search window's options for the next search window and the next run.
    '
    ' Inputs  : frm = the search window

        Try
            SaveSetting(m_strAppName, "Search", "Mode", GetSearchMode(frm))
            SaveSetting(m_strAppName, "Search", "Stemming", CStr(frm.chkStemming.Checked))
            SaveSetting(m_strAppName, "Search", "Fuzzy", CStr(frm.chkFuzzy.Checked))
            SaveSetting(m_strAppName, "Search", "Fuzziness", frm.cboFuzziness.Text)
            SaveSetting(m_strAppName, "Search", "Phonic", CStr(frm.chkPhonic.Checked))
            SaveSetting(m_strAppName, "Search", "Synonyms", CStr(frm.chkSynonym.Checked))
            SaveSetting(m_strAppName, "Search", "Near", CStr(frm.chkProximity.Checked))
            SaveSetting(m_strAppName, "Search", "Proximity", frm.cboProximity.Text)
            SaveSetting(m_strAppName, "Search", "WordsOfContext", frm.cboWordsOfContext.Text)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub GetSearchPrefs(ByVal frm As frmSearch)

    ' Purpose : Sets a new search window's options from the kept preferences (defaults as the
    '           designer has them) and its colour swatches from the current colours.
    '
    ' Inputs  : frm = the search window

        Try
            Select Case GetSetting(m_strAppName, "Search", "Mode", "AllWords")
                Case "AnyWords"
                    frm.optAnyWords.Checked = True
                Case "ExactPhrase"
                    frm.optExactPhrase.Checked = True
                Case "Expert"
                    frm.optExpert.Checked = True
                Case Else
                    frm.optAllWords.Checked = True
            End Select
            frm.chkStemming.Checked = CBool(GetSetting(m_strAppName, "Search", "Stemming", "True"))
            frm.chkFuzzy.Checked = CBool(GetSetting(m_strAppName, "Search", "Fuzzy", "False"))
            frm.cboFuzziness.Text = GetSetting(m_strAppName, "Search", "Fuzziness", "0")
            frm.chkPhonic.Checked = CBool(GetSetting(m_strAppName, "Search", "Phonic", "False"))
            frm.chkSynonym.Checked = CBool(GetSetting(m_strAppName, "Search", "Synonyms", "False"))
            frm.chkProximity.Checked = CBool(GetSetting(m_strAppName, "Search", "Near", "False"))
            frm.cboProximity.Text = GetSetting(m_strAppName, "Search", "Proximity", "0")
            ' A drop-down list: select the kept item (none when blank).
            frm.cboWordsOfContext.SelectedIndex = frm.cboWordsOfContext.Items.IndexOf(GetSetting(m_strAppName, "Search", "WordsOfContext", ""))
            frm.picPDFHighlightColour.BackColor = m_clrPDFHighlight
            frm.picGridHighlightColour.BackColor = m_clrGridHighlight
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region " Search Helpers "

    Private Function GetSearchMode(ByVal frm As frmSearch) As String

    ' Purpose : Gives the search window's mode as kept in the preferences.

        If frm.optExpert.Checked Then Return "Expert"
        If frm.optExactPhrase.Checked Then Return "ExactPhrase"
        If frm.optAnyWords.Checked Then Return "AnyWords"
        Return "AllWords"

    End Function

    Private Sub ReadSearchOptions(ByVal frm As frmSearch)

    ' Purpose : Takes the options of a new search from the search window. Expert uses none of the
    '           advanced options; Near applies to All Words only; a blank context count means 10.

        m_strSearchMode = GetSearchMode(frm)
        m_boolSearchStemming = frm.chkStemming.Checked
        m_intSearchFuzziness = If(frm.chkFuzzy.Checked, CInt(Val(frm.cboFuzziness.Text)), 0)
        m_boolSearchPhonic = frm.chkPhonic.Checked
        m_boolSearchSynonyms = frm.chkSynonym.Checked
        m_intSearchNear = If(frm.chkProximity.Checked AndAlso m_strSearchMode = "AllWords", CInt(Val(frm.cboProximity.Text)), 0)
        m_intSearchContext = CInt(Val(frm.cboWordsOfContext.Text))
        If m_intSearchContext <= 0 Then m_intSearchContext = 10
        If m_strSearchMode = "Expert" Then
            m_boolSearchStemming = False
            m_intSearchFuzziness = 0
            m_boolSearchPhonic = False
            m_boolSearchSynonyms = False
        End If

    End Sub

    Private Function BuildQuery(ByVal strTerm As String) As List(Of clsQueryWord)

    ' Purpose : Makes the query words of a term (quotes ignored), each with its synonyms when
    '           Synonyms is on.

        Dim colQuery As New List(Of clsQueryWord)
        Dim colGroups As List(Of String()) = Nothing
        Dim strWord As String

        If m_boolSearchSynonyms Then colGroups = ReadSynonyms()
        For Each strPart As String In strTerm.Replace("""", " ").Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            strWord = NormaliseWord(strPart)
            If strWord <> "" Then colQuery.Add(MakeQueryWord(strWord, colGroups))
        Next
        Return colQuery

    End Function

    Private Function BuildExpertQuery(ByVal strTerm As String) As List(Of clsExpertTerm)

    ' Purpose : Splits an Expert term into words, quoted phrases and the operators AND, OR and NOT
    '           (in any case).

        Dim colTerms As New List(Of clsExpertTerm)
        Dim objTerm As clsExpertTerm
        Dim strWord As String

        For Each objMatch As Match In Regex.Matches(strTerm, """([^""]*)""|(\S+)")
            objTerm = New clsExpertTerm
            If objMatch.Groups(2).Success AndAlso "|AND|OR|NOT|".Contains("|" & objMatch.Value.ToUpperInvariant() & "|") Then
                objTerm.Op = objMatch.Value.ToUpperInvariant()
            Else
                For Each strPart As String In objMatch.Value.Replace("""", " ").Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                    strWord = NormaliseWord(strPart)
                    If strWord <> "" Then objTerm.Words.Add(MakeQueryWord(strWord, Nothing))
                Next
                If objTerm.Words.Count = 0 Then Continue For
            End If
            colTerms.Add(objTerm)
        Next
        Return colTerms

    End Function

    Private Function MakeQueryWord(ByVal strWord As String, ByVal colGroups As List(Of String())) As clsQueryWord

    ' Purpose : Makes a query word with the words of every synonym group holding it (a group word
    '           with the same stem counts while Stemming is on) and their stems and sounds.

        Dim objQuery As New clsQueryWord
        Dim strSound As String

        objQuery.Words.Add(strWord)
        If colGroups IsNot Nothing Then
            For Each arrGroup As String() In colGroups
                For Each strSynonym As String In arrGroup
                    If strSynonym = strWord OrElse (m_boolSearchStemming AndAlso Stem(strSynonym) = Stem(strWord)) Then
                        For Each strOther As String In arrGroup
                            If Not objQuery.Words.Contains(strOther) Then objQuery.Words.Add(strOther)
                        Next
                        Exit For
                    End If
                Next
            Next
        End If
        For Each strVariant As String In objQuery.Words
            If m_boolSearchStemming Then objQuery.Stems.Add(Stem(strVariant))
            strSound = Soundex(strVariant)
            If m_boolSearchPhonic AndAlso strSound <> "" Then objQuery.Sounds.Add(strSound)
        Next
        Return objQuery

    End Function

    Private Function ReadSynonyms() As List(Of String())

    ' Purpose : Reads Synonyms.txt of the book folder: one group a line, words separated by commas.

        Dim colGroups As New List(Of String())
        Dim colWords As List(Of String)
        Dim strFile As String = Path.Combine(gPath, "Synonyms.txt")

        If Not File.Exists(strFile) Then Return colGroups
        For Each strLine As String In File.ReadAllLines(strFile)
            colWords = New List(Of String)
            For Each strPart As String In strLine.Split(","c)
                If NormaliseWord(strPart) <> "" Then colWords.Add(NormaliseWord(strPart))
            Next
            If colWords.Count > 1 Then colGroups.Add(colWords.ToArray())
        Next
        Return colGroups

    End Function

    Private Sub SearchPage(ByVal objDoc As clsDocumentInfo, ByVal intPage As Integer, ByVal arrWords As String())

    ' Purpose : Finds the hits of the running search on one page and keeps them with the indexes
    '           of the words that matched.

        Dim intCount As Integer = arrWords.Length

        ReDim m_arrPageNorm(intCount - 1)
        ReDim m_arrPageStems(intCount - 1)
        ReDim m_arrPageSounds(intCount - 1)
        For intPos As Integer = 0 To intCount - 1
            m_arrPageNorm(intPos) = NormaliseWord(arrWords(intPos))
            If m_boolSearchStemming Then m_arrPageStems(intPos) = Stem(m_arrPageNorm(intPos))
            If m_boolSearchPhonic Then m_arrPageSounds(intPos) = Soundex(m_arrPageNorm(intPos))
        Next
        If intCount = 0 Then Exit Sub

        Select Case m_strSearchMode
            Case "AnyWords"
                For intPos As Integer = 0 To intCount - 1
                    If m_colQueryWords.Exists(Function(q) IsMatch(q, intPos)) Then
                        AddHit(objDoc, intPage, intPos, intPos)
                        AddMatched(objDoc, intPage, intPos, intPos)
                    End If
                Next
            Case "ExactPhrase"
                For Each intStart As Integer In FindPhrase(m_colQueryWords)
                    AddHit(objDoc, intPage, intStart, intStart + m_colQueryWords.Count - 1)
                    AddMatched(objDoc, intPage, intStart, intStart + m_colQueryWords.Count - 1)
                Next
            Case "Expert"
                FindExpertHit(objDoc, intPage)
            Case Else
                FindAllWordsHit(objDoc, intPage)
        End Select

    End Sub

    Private Sub FindAllWordsHit(ByVal objDoc As clsDocumentInfo, ByVal intPage As Integer)

    ' Purpose : All Words: a page holding every query word is one hit, spanning the shortest run
    '           of words that holds them all. With Near n that run must reach no further than n
    '           words from its first word to its last (n = 1: next to each other).

        Dim colPos As New List(Of Integer)
        Dim colWord As New List(Of Integer)
        Dim arrCount(m_colQueryWords.Count - 1) As Integer
        Dim intHave As Integer
        Dim intLeft As Integer
        Dim intBestStart As Integer = -1
        Dim intBestEnd As Integer

        For intPos As Integer = 0 To m_arrPageNorm.Length - 1
            For intWord As Integer = 0 To m_colQueryWords.Count - 1
                If IsMatch(m_colQueryWords(intWord), intPos) Then
                    colPos.Add(intPos)
                    colWord.Add(intWord)
                End If
            Next
        Next

        ' Slide a window over the matches for the shortest one holding every query word.
        For intRight As Integer = 0 To colPos.Count - 1
            arrCount(colWord(intRight)) += 1
            If arrCount(colWord(intRight)) = 1 Then intHave += 1
            Do While intHave = m_colQueryWords.Count
                If intBestStart < 0 OrElse colPos(intRight) - colPos(intLeft) < intBestEnd - intBestStart Then
                    intBestStart = colPos(intLeft)
                    intBestEnd = colPos(intRight)
                End If
                arrCount(colWord(intLeft)) -= 1
                If arrCount(colWord(intLeft)) = 0 Then intHave -= 1
                intLeft += 1
            Loop
        Next

        If intBestStart < 0 Then Exit Sub
        If m_intSearchNear > 0 AndAlso intBestEnd - intBestStart > m_intSearchNear Then Exit Sub
        AddHit(objDoc, intPage, intBestStart, intBestEnd)
        For Each intPos As Integer In colPos
            AddMatched(objDoc, intPage, intPos, intPos)
        Next

    End Sub

    Private Sub FindExpertHit(ByVal objDoc As clsDocumentInfo, ByVal intPage As Integer)

    ' Purpose : Expert: evaluates the words and phrases joined by AND, OR and NOT from left to
    '           right ("a OR b AND c" is "(a OR b) AND c"; NOT x stands for AND NOT x, or for
    '           NOT x after AND/OR; two terms side by side are joined by AND). A page that
    '           satisfies it is one hit, spanning the first word or phrase found on it.

        Dim boolResult As Boolean
        Dim boolFirst As Boolean = True
        Dim boolNot As Boolean
        Dim boolFound As Boolean
        Dim strOp As String = "AND"
        Dim colStarts As List(Of Integer)
        Dim colSpans As New List(Of Integer())

        For Each objTerm As clsExpertTerm In m_colExpertTerms
            Select Case objTerm.Op
                Case "AND", "OR"
                    strOp = objTerm.Op
                Case "NOT"
                    boolNot = True
                Case Else
                    colStarts = FindPhrase(objTerm.Words)
                    boolFound = colStarts.Count > 0
                    If Not boolNot Then
                        For Each intStart As Integer In colStarts
                            colSpans.Add(New Integer() {intStart, intStart + objTerm.Words.Count - 1})
                        Next
                    End If
                    If boolNot Then boolFound = Not boolFound
                    If boolFirst Then
                        boolResult = boolFound
                        boolFirst = False
                    ElseIf strOp = "OR" Then
                        boolResult = boolResult OrElse boolFound
                    Else
                        boolResult = boolResult AndAlso boolFound
                    End If
                    strOp = "AND"
                    boolNot = False
            End Select
        Next

        If Not boolResult Then Exit Sub
        ' A page matched by NOT alone has no word found; its hit is its first word.
        colSpans.Sort(Function(a, b) a(0).CompareTo(b(0)))
        If colSpans.Count = 0 Then
            AddHit(objDoc, intPage, 0, 0)
        Else
            AddHit(objDoc, intPage, colSpans(0)(0), colSpans(0)(1))
        End If
        For Each arrSpan As Integer() In colSpans
            AddMatched(objDoc, intPage, arrSpan(0), arrSpan(1))
        Next

    End Sub

    Private Function FindPhrase(ByVal colWords As List(Of clsQueryWord)) As List(Of Integer)

    ' Purpose : Gives the start of each run of the page's words that matches the query words in
    '           order.

        Dim colStarts As New List(Of Integer)
        Dim boolAll As Boolean

        For intStart As Integer = 0 To m_arrPageNorm.Length - colWords.Count
            boolAll = True
            For intWord As Integer = 0 To colWords.Count - 1
                If Not IsMatch(colWords(intWord), intStart + intWord) Then
                    boolAll = False
                    Exit For
                End If
            Next
            If boolAll Then colStarts.Add(intStart)
        Next
        Return colStarts

    End Function

    Private Function IsMatch(ByVal objQuery As clsQueryWord, ByVal intPos As Integer) As Boolean

    ' Purpose : Tells whether the page's word at intPos matches a query word: the same word or a
    '           synonym, or within the fuzziness in edits, or with the same stem, or the same
    '           Soundex code, as the options of the search allow.

        Dim strWord As String = m_arrPageNorm(intPos)

        If strWord = "" Then Return False
        For Each strQuery As String In objQuery.Words
            If strWord = strQuery Then Return True
            If m_intSearchFuzziness > 0 AndAlso EditDistance(strWord, strQuery, m_intSearchFuzziness) <= m_intSearchFuzziness Then Return True
        Next
        If m_boolSearchStemming AndAlso objQuery.Stems.Contains(m_arrPageStems(intPos)) Then Return True
        If m_boolSearchPhonic AndAlso objQuery.Sounds.Contains(m_arrPageSounds(intPos)) Then Return True
        Return False

    End Function

    Private Sub AddHit(ByVal objDoc As clsDocumentInfo, ByVal intPage As Integer, ByVal intStart As Integer, ByVal intEnd As Integer)
        m_colSearchHits.Add(New clsSearchHit With {.Doc = objDoc, .Page = intPage, .SpanStart = intStart, .SpanEnd = intEnd})
    End Sub

    Private Sub AddMatched(ByVal objDoc As clsDocumentInfo, ByVal intPage As Integer, ByVal intStart As Integer, ByVal intEnd As Integer)

    ' Purpose : Notes the words from intStart to intEnd of a page as matched.

        Dim strKey As String = objDoc.DocNodeKey & "|" & CStr(intPage)

        If Not m_dicMatchedWords.ContainsKey(strKey) Then m_dicMatchedWords(strKey) = New HashSet(Of Integer)
        For intPos As Integer = intStart To intEnd
            m_dicMatchedWords(strKey).Add(intPos)
        Next

    End Sub

    Private Function GetHitContext(ByVal objHit As clsSearchHit) As String

    ' Purpose : Gives a hit's words with the context around it as HTML: half the context words
    '           (rounded down) before the hit, from its own page, and the rest after it, running on
    '           into the next pages with a "page break" link at each page's end. Matched words are
    '           in the grid highlight colour.

        Dim colPages As List(Of String()) = m_dicPageWords(objHit.Doc.DocNodeKey)
        Dim objHTML As New StringBuilder
        Dim intBefore As Integer = m_intSearchContext \ 2
        Dim intLeft As Integer = m_intSearchContext - intBefore
        Dim intPage As Integer = objHit.Page
        Dim intPos As Integer

        For intPos = Math.Max(0, objHit.SpanStart - intBefore) To objHit.SpanEnd
            objHTML.Append(GetContextWord(objHit.Doc, intPage, intPos, colPages(intPage - 1)(intPos)))
        Next
        intPos = objHit.SpanEnd + 1
        Do While intLeft > 0
            If intPos < colPages(intPage - 1).Length Then
                objHTML.Append(GetContextWord(objHit.Doc, intPage, intPos, colPages(intPage - 1)(intPos)))
                intPos += 1
                intLeft -= 1
            ElseIf intPage < colPages.Count Then
                intPage += 1
                intPos = 0
                objHTML.Append("<a href='#'>page break</a> ")
            Else
                Exit Do
            End If
        Loop
        Return objHTML.ToString()

    End Function

    Private Function GetContextWord(ByVal objDoc As clsDocumentInfo, ByVal intPage As Integer, ByVal intPos As Integer, ByVal strWord As String) As String

    ' Purpose : Gives one context word as HTML, in the grid highlight colour when it matched.

        Dim objMatched As HashSet(Of Integer) = Nothing

        strWord = System.Net.WebUtility.HtmlEncode(strWord)
        If m_dicMatchedWords.TryGetValue(objDoc.DocNodeKey & "|" & CStr(intPage), objMatched) AndAlso objMatched.Contains(intPos) Then
            Return String.Format("<font color='#{0:X2}{1:X2}{2:X2}'>{3}</font> ", m_clrGridHighlight.R, m_clrGridHighlight.G, m_clrGridHighlight.B, strWord)
        End If
        Return strWord & " "

    End Function

    Private Function NormaliseWord(ByVal strWord As String) As String

    ' Purpose : Gives a word in lower case without the punctuation around it ("Rope," is "rope").

        Dim intStart As Integer = 0
        Dim intEnd As Integer = strWord.Length - 1

        Do While intStart <= intEnd AndAlso Not Char.IsLetterOrDigit(strWord(intStart))
            intStart += 1
        Loop
        Do While intEnd >= intStart AndAlso Not Char.IsLetterOrDigit(strWord(intEnd))
            intEnd -= 1
        Loop
        Return strWord.Substring(intStart, intEnd - intStart + 1).ToLowerInvariant()

    End Function

    Private Function Stem(ByVal strWord As String) As String

    ' Purpose : Gives a word's English (Snowball) stem: "moored" and "mooring" give "moor".

        m_objStemmer.SetCurrent(strWord)
        m_objStemmer.Stem()
        Return m_objStemmer.Current

    End Function

    Private Function Soundex(ByVal strWord As String) As String

    ' Purpose : Gives a word's Soundex code (a letter and three digits, "hawser" and "hauser" give
    '           "H260"); "" for a word that does not start with a letter a to z.

        Const strCodes As String = "01230120022455012623010202"
        Dim objCode As New StringBuilder
        Dim chrLast As Char
        Dim chrCode As Char

        If strWord = "" OrElse strWord(0) < "a"c OrElse strWord(0) > "z"c Then Return ""
        objCode.Append(Char.ToUpperInvariant(strWord(0)))
        chrLast = strCodes(AscW(strWord(0)) - AscW("a"c))
        For Each chrLetter As Char In strWord.Substring(1)
            If chrLetter < "a"c OrElse chrLetter > "z"c Then Continue For
            chrCode = strCodes(AscW(chrLetter) - AscW("a"c))
            If chrCode <> "0"c AndAlso chrCode <> chrLast Then objCode.Append(chrCode)
            ' H and W do not part two letters of the same code; vowels do.
            If chrLetter <> "h"c AndAlso chrLetter <> "w"c Then chrLast = chrCode
            If objCode.Length = 4 Then Exit For
        Next
        Return objCode.ToString().PadRight(4, "0"c)

    End Function

    Private Function EditDistance(ByVal strA As String, ByVal strB As String, ByVal intMax As Integer) As Integer

    ' Purpose : Gives the number of single-letter edits (insert, delete, change) between two
    '           words; more than intMax when the lengths alone differ by more.

        Dim arrPrev(strB.Length) As Integer
        Dim arrCur(strB.Length) As Integer

        If Math.Abs(strA.Length - strB.Length) > intMax Then Return intMax + 1
        For j As Integer = 0 To strB.Length
            arrPrev(j) = j
        Next
        For i As Integer = 1 To strA.Length
            arrCur(0) = i
            For j As Integer = 1 To strB.Length
                arrCur(j) = Math.Min(Math.Min(arrPrev(j) + 1, arrCur(j - 1) + 1), arrPrev(j - 1) + If(strA(i - 1) = strB(j - 1), 0, 1))
            Next
            arrCur.CopyTo(arrPrev, 0)
        Next
        Return arrPrev(strB.Length)

    End Function

#End Region

End Class
