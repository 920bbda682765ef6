' Main window of an e-book viewer: it creates and owns a clsEbookLogic instance and hands toolbar
' clicks, key presses and combo changes on to it. Load runs a fixed sequence: toolbar setup, logic
' init, two checks on values returned by the logic object, window position, preferences, opening a
' start page, the terms-of-use dialog and the CD/hard-disk prompt. Closing calls term on that same
' instance and drops it. Each toolbar handler uses m_objLogicClass, so each depends on Load having
' assigned it, and each swallows its own exceptions without a message. The search toggle keeps its
' state in the tool's Tag, and other toggles read the tool's Checked value, rather than using form
' fields.
Option Strict On
Option Explicit On

Imports Infragistics.Win

Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Private Members "

    ''' <summary>
    ''' Created in frmMain_Load and released in frmMain_Closing; the LogicClass setter can assign it
    ''' earlier, but Load replaces whatever was set with a new instance.
    ''' </summary>
    Private m_objLogicClass As clsEbookLogic
    Private m_intTicks As Int32
    Private m_boolSelectRectMode As Boolean
    Private m_boolMouseDown As Boolean
    Private m_dblMouseX As Double
    Private m_dblMouseY As Double
    Private m_iRot As Int32

#End Region

#Region " Properties "

    Friend WriteOnly Property LogicClass() As clsEbookLogic
        Set(ByVal Value As clsEbookLogic)
            m_objLogicClass = Value
        End Set
    End Property

    Friend WriteOnly Property SelectRectMode() As Boolean
        Set(ByVal Value As Boolean)
            m_boolSelectRectMode = Value
        End Set
    End Property

#End Region

#Region " Form Events "

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception skips the remaining startup steps and is shown in a message. The form still
        ' opens with whatever was set up so far.
        Try
            ' SetupToolbars needs nothing from the logic object, so it runs before that object
            ' exists; it has no Try of its own, so a failure there skips every later step,
            ' including creating m_objLogicClass.
            SetupToolbars()

            '############## INITIALISE THE CLASS AND LOAD THE PROPERTIES FILE ##############
            m_objLogicClass = New clsEbookLogic
            g_sHelpfile = g_sHelpfile & "5"
            ' init is given this form instance; every call below assumes it succeeded, and if it
            ' throws, control goes straight to the Catch at the end.
            m_objLogicClass.init(Me)

            '############## CHECK PROCESSOR ################
            If m_objLogicClass.ComputedPCV <> 9257 Then
                ' Reached only when ComputedPCV differs from 9257; the splash screen is closed
                ' before the wait form is shown, and any error while closing it is ignored so the
                ' sequence carries on.
                Try
                    If Not My.Application.SplashScreen Is Nothing Then
                        My.Application.CloseSplashScreen()
                    End If
                Catch ex As Exception
                End Try
                ' The wait form is shown modeless while Pr runs on this thread and is closed
                ' afterwards; if Pr throws, Close is skipped and the outer Catch takes over.
                Dim p As New frmWaitLoad
                p.Show()
                m_objLogicClass.Pr()
                p.Close()
                p = Nothing
            End If
            ' End stops the whole application at once unless GetParam returns 9257; the Closing
            ' handler does not run on this path, so term is not called.
            If m_objLogicClass.GetParam <> 9257 Then End

            '############## COPY LAST WINDOW POSITION ##############
            m_objLogicClass.GetWindowPosition(Me)

            '############## DEFAULT REGISTRY PARAMETERS ##############

            m_objLogicClass.GetEbookPrefs()

            '############## OPEN CONTENTS PAGE ##############
            m_objLogicClass.OpenBook("K-556525065", 1)

            ' A second attempt to close the splash screen, needed when the earlier block was
            ' skipped because ComputedPCV was 9257.
            Try
                If Not My.Application.SplashScreen Is Nothing Then
                    My.Application.CloseSplashScreen()
                End If
            Catch ex As Exception
            End Try

            '############## DISPLAY TERMS OF USE ##############
            If m_objLogicClass.IsTermsOfUseViewed = False Then
                ' Shown modally; the viewed flag is set once the dialog returns, whatever its
                ' result, so closing it in any way counts as viewed.
                Dim p As New frmDisclaimer
                p.ShowDialog()
                p = Nothing

                m_objLogicClass.IsTermsOfUseViewed = True
            End If

            '############## SETUP TOOLBARS PARTIAL ##############
            Dim ButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = CType(Me.UltraToolbarsManager1.Tools("CopyToHD"), Infragistics.Win.UltraWinToolbars.ButtonTool)

            'Check to see if we are running from the CD
            If m_objLogicClass.CheckIsRunningFromCD(gPath) = True Then
                ' CheckIsRunningFromCD decides from gPath which title to use; in this branch the
                ' CopyToHD tool is shown and enabled, and in the other branch it is hidden and
                ' disabled.
                Me.Text = "Mooring Equipment Guidelines - 3rd Ed : Running From CD - PLEASE KEEP THE CD IN THE DRIVE AT ALL TIMES"
                ButtonTool.SharedProps.Visible = True
                ButtonTool.SharedProps.Enabled = True

                'this bit displays the "Do you want to copy to hard disk" message
                If m_objLogicClass.IsCopyToHDAsked Then
                Else
                    ' The copy prompt appears at most once: IsCopyToHDAsked is set right after the
                    ' answer and before any copying, so a failed CopyToHardDisk does not bring the
                    ' prompt back. No is the default button.
                    Dim intResult As DialogResult
                    intResult = MessageBox.Show("The e-book is currently running from the CD, which means that you will need to have the CD in the drive each time you want to read the book." & vbCrLf & _
                    "You can, however, copy the e-book files to your hard disk so that you can access the book without the CD" & vbCrLf & vbCrLf & _
                    "Do you want to copy the files to your hard disk now?", "Mooring Equipment Guidelines", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    m_objLogicClass.IsCopyToHDAsked = True

                    If intResult = DialogResult.Yes Then
                        m_objLogicClass.CopyToHardDisk()
                    Else
                        ' Declining only explains where the CopyToHD button is; that button was
                        ' made visible and enabled above in this branch.
                        MessageBox.Show("If you want to copy the files to your hard disk at a later time, " & vbCrLf & _
                            "you can use the icon on the top toolbar to do so " & vbCrLf & _
                            "(next to the Help icon near the top right of the screen).", _
                            "Mooring Equipment Guidelines", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If

            Else
                Me.Text = "Mooring Equipment Guidelines - 3rd Ed"
                ButtonTool.SharedProps.Visible = False
                ButtonTool.SharedProps.Enabled = False

            End If

        Catch ex As Exception
            MsgBox("Error in frmMain_Load: " & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Exceptions from term are swallowed, including the one raised when Load failed before
    ''' assigning m_objLogicClass; e.Cancel is never set here.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            m_objLogicClass.term()
            m_objLogicClass = Nothing
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Toolbar Events "

    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        Try
            Dim strKey As String
            strKey = e.Tool.Key.ToString
            ' Before dispatch, the key becomes "About" when GetParam is a multiple of 197 or
            ' GetVar is a multiple of 1543, so any tool then opens the About box. For example, 394
            ' Mod 197 = 0 redirects, while 9257 Mod 197 = 195 does not; a value of 0 also counts
            ' as a multiple.
            If m_objLogicClass.GetParam Mod 197 = 0 OrElse m_objLogicClass.GetVar Mod 1543 = 0 Then
                strKey = "About"
            End If
            Select Case strKey
                Case "Search"
                    'Deal with toggle of toolbar options
                    Dim stbSearch As Infragistics.Win.UltraWinToolbars.StateButtonTool
                    Dim strCurrentState As String
                    ' The Tag holds the state to use on the next click, alternating between RESHOW
                    ' and HIDE. On the first click the Tag is Nothing, so Checked decides: checked
                    ' gives RESHOW now and stores HIDE. After that, Checked is ignored and the
                    ' stored value is used and flipped. If the tool cannot be read or cast, HIDE
                    ' is used.
                    Try
                        stbSearch = CType(Me.UltraToolbarsManager1.Tools("SEARCH"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
                        strCurrentState = CStr(stbSearch.Tag)
                        If strCurrentState Is Nothing Then
                            If stbSearch.Checked Then
                                strCurrentState = "RESHOW"
                                stbSearch.Tag = "HIDE"
                            Else
                                strCurrentState = "HIDE"
                                stbSearch.Tag = "RESHOW"
                            End If
                        Else
                            If strCurrentState = "RESHOW" Then
                                stbSearch.Tag = "HIDE"
                            Else
                                stbSearch.Tag = "RESHOW"
                            End If
                        End If
                    Catch ex As Exception
                        strCurrentState = "HIDE"
                    End Try

                    m_objLogicClass.ToggleSearchMode(strCurrentState, False)
                Case "ZoomOut"
                    m_objLogicClass.ZoomOut()
                Case "ZoomIn"
                    m_objLogicClass.ZoomIn()
                ' The rectangle is cleared right after zooming, so each selected area drives one
                ' zoom only.
                Case "ZoomToSelection"
                    m_objLogicClass.ZoomToRect()
                    m_objLogicClass.ClearRectangleCoords()
                Case "RotateClockwise"
                    m_objLogicClass.DocRotateCW()
                Case "RotateAntiClockwise"
                    m_objLogicClass.DocRotateAntiCW()
                ' FindLabel and FindNext both search forward; only FindPrevious passes False.
                Case "FindLabel"
                    m_objLogicClass.FindInPage(True)
                Case "FindNext"
                    m_objLogicClass.FindInPage(True)
                Case "FindPrevious"
                    m_objLogicClass.FindInPage(False)
                Case "SelectArea"
                    m_objLogicClass.SelectArea()
                Case "Snapshot"
                    ' The global g_boolCopyAllowed is read at click time, so snapshots follow its
                    ' current value.
                    If g_boolCopyAllowed = True Then
                        m_objLogicClass.CopyRect()
                    Else
                        MessageBox.Show("Copying is disabled for this document", "Copying Disabled", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Case "TogglePageView"
                    m_objLogicClass.TogglePageView()
                Case "ToggleHighlight"
                    Try
                        ' Highlighting follows the tool's Checked value as read here; an error
                        ' reading or casting the tool is ignored and leaves highlighting as it
                        ' was.
                        Dim stbToggleHighlight As Infragistics.Win.UltraWinToolbars.StateButtonTool = CType(Me.UltraToolbarsManager1.Tools("ToggleHighlight"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
                        If stbToggleHighlight.Checked = True Then
                            m_objLogicClass.HighlightingOn()
                        Else
                            m_objLogicClass.HighlightingOff()
                        End If
                    Catch ex As Exception
                    End Try
                Case "CopyToHD"
                    m_objLogicClass.CopyToHardDisk()
                Case "Exit"
                    Me.Close()
                Case "About"
                    ' Also the target whenever the redirect above replaces the clicked key.
                    Dim p As New frmAbout
                    Try
                        p.ShowDialog()
                        p = Nothing
                    Catch ex As Exception
                    End Try
                Case "CopyText"
                    m_objLogicClass.ExtractText()
                Case "Bookmarks"
                    ' The bookmarks pane follows Checked in the same way, but a cast failure here
                    ' reaches the outer Catch instead of a local one.
                    Dim stbBookmarks As Infragistics.Win.UltraWinToolbars.StateButtonTool = CType(Me.UltraToolbarsManager1.Tools("Bookmarks"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
                    If stbBookmarks.Checked = False Then
                        m_objLogicClass.HidePDFBookmarks()
                    Else
                        m_objLogicClass.ShowPDFBookmarks()
                    End If
                Case "Help"
                    ' The help file path is built from gPath each time, and this form is passed as
                    ' the parent of the help window.
                    Help.ShowHelp(Me, gPath & "\CALTEVAN.chm")
                Case "CollapseTOC"
                    m_objLogicClass.CollapseTree()
                Case "ExpandTOC"
                    m_objLogicClass.ExpandTree()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UltraToolbarsManager1_ToolKeyUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolKeyEventArgs) Handles UltraToolbarsManager1.ToolKeyUp
        Try
            Select Case e.Tool.Key.ToString
                Case "FindTextBox"
                    ' Enter in the find box searches forward, the same as FindNext; other keys and
                    ' other tools do nothing.
                    If e.KeyCode = Keys.Enter Then
                        m_objLogicClass.FindInPage(True)
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UltraToolbarsManager1_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles UltraToolbarsManager1.ToolValueChanged
        Try
            Dim intVal As Int32
            Dim strKey As String = e.Tool.Key.ToString
            ' Only combo tools with a selected item get through: any other tool fails the cast, a
            ' missing selection fails on DataValue, and either way the change is silently ignored.
            Dim cbo As Infragistics.Win.UltraWinToolbars.ComboBoxTool = CType(e.Tool, Infragistics.Win.UltraWinToolbars.ComboBoxTool)
            Dim item As Infragistics.Win.ValueListItem = CType(cbo.ValueList.SelectedItem, Infragistics.Win.ValueListItem)
            Dim strNewValue As String = CType(item.DataValue, String)
            ' Val reads the leading number of the item's data value, so the zoom item 150 gives
            ' 150 and Fit Width gives -2; text without a leading number gives 0.
            intVal = CInt(Val(strNewValue))
            Select Case strKey
                Case "RotateToAngle"
                    m_objLogicClass.SetDocRotate(intVal)
                Case "ZoomPercentage"
                    m_objLogicClass.SetDocZoom(intVal)
            End Select

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Sets node spacing, multiline text and a 10-point Verdana font through the tree's Override,
    ''' so every node of the given tree shares them; an error stops at that step and keeps the
    ''' settings already applied.
    ''' </summary>
    Private Sub SetupTreeAppearance(ByVal objTree As Infragistics.Win.UltraWinTree.UltraTree)
        Try
            objTree.Override.NodeSpacingAfter = 3
            objTree.Override.NodeSpacingBefore = 2
            objTree.Override.Multiline = Infragistics.Win.DefaultableBoolean.True
            objTree.Override.NodeAppearance.FontData.Name = "Verdana"
            objTree.Override.NodeAppearance.FontData.SizeInPoints = 10.0F
            objTree.Override.NodeAppearance.TextVAlign = Infragistics.Win.VAlign.Top
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetupToolbars()
        'Setup all the toolbars
        UltraToolbarsManager1.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.[True]
        ' Locks tlbTopToolbar in place as a full-width bar with no floating, hiding, customising
        ' or grab handle; a missing toolbar key throws into Load's Catch.
        UltraToolbarsManager1.Office2007UICompatibility = False
        UltraToolbarsManager1.ShowQuickCustomizeButton = False
        UltraToolbarsManager1.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
        UltraToolbarsManager1.Toolbars("tlbTopToolbar").Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbarsManager1.Toolbars("tlbTopToolbar").Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbarsManager1.Toolbars("tlbTopToolbar").Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbarsManager1.Toolbars("tlbTopToolbar").Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbarsManager1.Toolbars("tlbTopToolbar").Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbarsManager1.Toolbars("tlbTopToolbar").Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbarsManager1.Toolbars("tlbTopToolbar").Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Hide
        UltraToolbarsManager1.Toolbars("tlbTopToolbar").Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]

        PopulateZoomFactors()
    End Sub

    Private Sub PopulateZoomFactors()
        'Add a whole load of zoom factors to the drop down toolbar combobox
        Try
            ' A new ValueList replaces any list the zoom combo already had, so calling this again
            ' does not duplicate the items.
            Dim objValueList As Infragistics.Win.ValueList = New Infragistics.Win.ValueList
            Dim cboZoom As Infragistics.Win.UltraWinToolbars.ComboBoxTool = CType(Me.UltraToolbarsManager1.Tools("ZoomPercentage"), Infragistics.Win.UltraWinToolbars.ComboBoxTool)
            ' Each item's data value is what ToolValueChanged passes to SetDocZoom: a plain
            ' percentage, or -1 and -2 for the two fit modes labelled at the end.
            objValueList.ValueListItems.Add(10, "10%")
            objValueList.ValueListItems.Add(25, "25%")
            objValueList.ValueListItems.Add(50, "50%")
            objValueList.ValueListItems.Add(75, "75%")
            objValueList.ValueListItems.Add(100, "100%")
            objValueList.ValueListItems.Add(150, "150%")
            objValueList.ValueListItems.Add(200, "200%")
            objValueList.ValueListItems.Add(400, "400%")
            objValueList.ValueListItems.Add(800, "800%")
            objValueList.ValueListItems.Add(-1, "Fit Page")
            objValueList.ValueListItems.Add(-2, "Fit Width")
            cboZoom.ValueList = objValueList
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
