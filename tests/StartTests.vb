Imports System.IO
Imports System.Linq
Imports Microsoft.Win32

''' <summary>
''' The start jobs of clsEbookLogic, run behind the copy-protection check: frmMain is
''' built by TestBook.MakeMainForm, which runs init as frmMain_Load does.
''' </summary>
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' Set by StartBook, or directly in the resources test. It stays Nothing in the help-file test,
    ''' which builds no form.
    ''' </summary>
    Private m_frmMain As frmMain

    Public Sub Dispose() Implements IDisposable.Dispose
        StopAnsweringDialogs()
        If m_frmMain IsNot Nothing Then m_frmMain.Dispose()
        Try
            ' DeleteSetting throws when the section does not exist, as in tests that save nothing,
            ' so the error is swallowed.
            DeleteSetting("CALTEVAN", "Settings")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The book is made first, because MakeMainForm runs init, which loads the catalogue. The form
    ''' is kept so Dispose can close it.
    ''' </summary>
    Private Function StartBook(ByVal objLogic As clsEbookLogic, ByVal ParamArray docs() As TestDoc) As frmMain
        MakeBook(docs)
        m_frmMain = MakeMainForm(objLogic)
        Return m_frmMain
    End Function

    <Fact>
    Public Sub InitLoadsTheCatalogueDocuments()
        Dim objLogic As New clsEbookLogic
        StartBook(objLogic,
            New TestDoc With {.Key = "K-1", .FileName = "One.pdf", .Pages = {"first"}},
            New TestDoc With {.Key = "K-2", .Title = "Second", .FileName = "Two.pdf", .PageOnePos = 3, .CopyAllowed = False, .Pages = {"a", "b", "c", "d"}})

        ' Physical page 4 with page one at physical 3 is page 2. Only physical pages 3 and 4 are
        ' numbered, which gives "2 of 2".
        objLogic.OpenBook("K-2", 4)

        Dim frm As frmViewer = m_frmMain.panMain.Controls.OfType(Of frmViewer)().Single()
        Assert.Equal("K-2", CStr(frm.Tag))
        Assert.Equal("Second", frm.Text)
        Assert.Equal(4, frm.AxXpdfViewer1.numPages)
        ' K-2 is made with CopyAllowed False, and opening it clears the global.
        Assert.False(g_boolCopyAllowed)
        Assert.Equal("2 of 2", frm.txtPgNum.Text)
    End Sub

    <Fact>
    Public Sub EveryFormIsBuiltFromItsResourcesAndTheDialogsShowTheBookFiles()
        MakeBook(New TestDoc With {.Pages = {"x"}})
        ' The form is built directly, so init does not run. Only its resources, such as the four
        ' images, are checked.
        m_frmMain = New frmMain
        Assert.Equal(4, m_frmMain.ImageList1.Images.Count)

        For Each frm As Form In New Form() {New frmSplash, New frmWaitLoad, New frmAbout, New frmDisclaimer, New frmHighlightColour}
            ' Pump lets each form load before the disclaimer text is read and the form is closed.
            frm.Show()
            Pump()
            If TypeOf frm Is frmDisclaimer Then
                Assert.Contains("Terms of Use", CType(frm, frmDisclaimer).rtfDisclaimer.Text)
            End If
            frm.Close()
        Next
    End Sub

    <Fact>
    Public Sub InitRegistersTheViewerControlInTheRegistry()
        StartBook(New clsEbookLogic, New TestDoc With {.Pages = {"x"}})

        Dim strKey As String = "SOFTWARE\Classes\CLSID\{4971A1E0-2254-11D7-BD2E-08004608C318}\InprocServer32"
        ' OpenSubKey gives Nothing for a missing key, so the lookup falls back from the machine
        ' hive to the current user's.
        Dim objKey As RegistryKey = If(Registry.LocalMachine.OpenSubKey(strKey), Registry.CurrentUser.OpenSubKey(strKey))
        Assert.NotNull(objKey)
        Assert.Equal(Path.Combine(gPath, "XpdfViewer.ocx"), CStr(objKey.GetValue("")))
        Assert.Equal("Apartment", CStr(objKey.GetValue("ThreadingModel")))
    End Sub

    <Fact>
    Public Sub TheProtectionCheckRefuses()
        Dim objLogic As New clsEbookLogic
        StartBook(objLogic, New TestDoc With {.Pages = {"x"}})

        Assert.NotEqual(9257, objLogic.ComputedPCV)
        objLogic.Pr()
        Assert.NotEqual(9257, objLogic.GetParam)
        ' frmMain sends every toolbar click to About while either is a multiple.
        Assert.Equal(0, objLogic.GetParam Mod 197)
        Assert.Equal(0, objLogic.GetVar Mod 1543)
    End Sub

    <Fact>
    Public Sub TheOutputFolderHoldsTheCompiledHelpFile()
        Dim strHelp As String = Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "CALTEVAN.chm")

        ' A compiled help file starts with the ASCII bytes "ITSF". ReadAllBytes throws when the
        ' file is missing, which fails the test.
        Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(strHelp), 0, 4))
    End Sub

    <Fact>
    Public Sub TermKeepsWindowAndPreferencesForTheNextRun()
        Dim objFirst As New clsEbookLogic
        Dim frmFirst As frmMain = StartBook(objFirst, New TestDoc With {.Pages = {"x", "y"}})
        frmFirst.Bounds = New Rectangle(30, 40, 820, 610)
        ' These values are set before term so the next run can only get them back from what term
        ' saved.
        g_intTOCWidth = 260
        objFirst.IsTermsOfUseViewed = True
        objFirst.IsCopyToHDAsked = True
        ' A book is opened before TogglePageView so there is a viewer whose page mode is saved.
        objFirst.OpenBook("K-1", 1)
        objFirst.TogglePageView()
        objFirst.HighlightingOff()
        objFirst.term()

        ' The width is reset so 260 can only come back through GetEbookPrefs.
        g_intTOCWidth = 200
        Dim objNext As New clsEbookLogic
        Dim frmNext As frmMain = MakeMainForm(objNext)
        Try
            objNext.GetWindowPosition(frmNext)
            objNext.GetEbookPrefs()
            ' The book is opened after the preferences are read; its new viewer shows the restored
            ' page mode.
            objNext.OpenBook("K-1", 1)

            Assert.Equal(New Rectangle(30, 40, 820, 610), frmNext.Bounds)
            Assert.Equal(260, g_intTOCWidth)
            Assert.True(objNext.IsTermsOfUseViewed)
            Assert.True(objNext.IsCopyToHDAsked)
            ' Highlighting comes back off, and so does its toggle button.
            Assert.False(CType(frmNext.UltraToolbarsManager1.Tools("ToggleHighlight"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
            Assert.False(frmNext.panMain.Controls.OfType(Of frmViewer)().Single().AxXpdfViewer1.continuousMode)
        Finally
            frmNext.Dispose()
            ' The global is put back so other tests start from 200 even if an assert fails.
            g_intTOCWidth = 200
        End Try
    End Sub

    <Fact>
    Public Sub ABookOnAHardDiskIsNotRunningFromCD()
        Dim objLogic As New clsEbookLogic
        StartBook(objLogic, New TestDoc With {.Pages = {"x"}})

        ' gPath is the test book's folder on the local disk.
        Assert.False(objLogic.CheckIsRunningFromCD(gPath))
    End Sub

    <Fact>
    Public Sub CopyToHardDiskCopiesTheBookFolderIntoTheChosenFolder()
        Dim objLogic As New clsEbookLogic
        StartBook(objLogic, New TestDoc With {.Pages = {"x"}})
        ' A subfolder with a file checks that copying goes below the top level.
        Directory.CreateDirectory(Path.Combine(gPath, "Help"))
        File.WriteAllText(Path.Combine(gPath, "Help", "Topic.txt"), "help")
        Dim strTarget As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "hd-" & Guid.NewGuid().ToString("N"))).FullName
        ' The book folder is copied as a subfolder of the chosen folder, under its own name.
        Dim strCopy As String = Path.Combine(strTarget, Path.GetFileName(gPath))
        m_frmMain.FolderBrowserDialog1.SelectedPath = strTarget
        DialogLog.Clear()
        ' OK answers the preset folder dialog and the closing message, whose text names the copy's
        ' path.
        AnswerDialogs(DialogResult.OK)

        objLogic.CopyToHardDisk()

        Assert.True(File.Exists(Path.Combine(strCopy, "Properties.txt")))
        Assert.True(File.Exists(Path.Combine(strCopy, "Test.pdf")))
        Assert.Equal("help", File.ReadAllText(Path.Combine(strCopy, "Help", "Topic.txt")))
        Assert.Contains(DialogLog, Function(s) s.Contains("has been copied to " & strCopy))
    End Sub

    <Fact>
    Public Sub CopyToHardDiskCancelledCopiesNothing()
        Dim objLogic As New clsEbookLogic
        StartBook(objLogic, New TestDoc With {.Pages = {"x"}})
        Dim strTarget As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "hd-" & Guid.NewGuid().ToString("N"))).FullName
        m_frmMain.FolderBrowserDialog1.SelectedPath = strTarget
        AnswerDialogs(DialogResult.Cancel)

        objLogic.CopyToHardDisk()

        ' After Cancel, the chosen folder must stay empty.
        Assert.Empty(Directory.GetFileSystemEntries(strTarget))
    End Sub

End Class
