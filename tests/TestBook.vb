Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports UglyToad.PdfPig.Core
Imports UglyToad.PdfPig.Outline
Imports UglyToad.PdfPig.Outline.Destinations
Imports UglyToad.PdfPig.Writer

' WinForms and the shared globals allow one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One document of a test book: its catalogue entry and the text of its pages.
''' </summary>
Friend Class TestDoc
    Friend Key As String = "K-1"
    Friend Title As String = "Test Document"
    Friend FileName As String = "Test.pdf"
    Friend PageOnePos As Integer = 1
    Friend CopyAllowed As Boolean = True
    ' Each page's text; lines separated by vbLf.
    Friend Pages As String() = {}
    Friend Outline As New List(Of (Title As String, Page As Integer))
End Class

''' <summary>
''' Builds book folders with PDFs and a catalogue, and drives the program's windows as a user
''' would, behind the copy-protection check.
''' </summary>
Friend Module TestBook

    Friend DialogLog As New List(Of String)
    Private m_tmrDialogs As Timer
    Private m_dlgResult As DialogResult
    Private m_actDialog As Action(Of Form)

    ''' <summary>
    ''' Makes a new folder with each document's PDF, the catalogue and the book's other files, and
    ''' points gPath at it.
    ''' </summary>
    Friend Function MakeBook(ByVal ParamArray docs() As TestDoc) As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "ebook-" & Guid.NewGuid().ToString("N"))
        Dim strAppFolder As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        Dim colLines As New List(Of String) From {"# NodeKey|Title|FileName|Password|NumPages|Author|Subject|PageOnePos|CopyAllowed"}

        Directory.CreateDirectory(strFolder)
        For Each strName As String In {"Search.rtf", "TermsOfUse.rtf", "Synonyms.txt"}
            File.Copy(Path.Combine(strAppFolder, strName), Path.Combine(strFolder, strName))
        Next
        For Each objDoc As TestDoc In docs
            File.WriteAllBytes(Path.Combine(strFolder, objDoc.FileName), MakePdf(objDoc))
            colLines.Add(String.Join("|", objDoc.Key, objDoc.Title, objDoc.FileName, "", CStr(objDoc.Pages.Length), "Author", "Subject", CStr(objDoc.PageOnePos), CStr(objDoc.CopyAllowed)))
        Next
        File.WriteAllLines(Path.Combine(strFolder, "Properties.txt"), colLines)
        gPath = strFolder
        Return strFolder
    End Function

    Private Function MakePdf(ByVal objDoc As TestDoc) As Byte()
        Using objBuilder As New PdfDocumentBuilder()
            Dim objFont = objBuilder.AddStandard14Font(UglyToad.PdfPig.Fonts.Standard14Fonts.Standard14Font.Helvetica)
            Dim colPages As New List(Of PdfPageBuilder)
            For Each strPage As String In objDoc.Pages
                Dim objPage As PdfPageBuilder = objBuilder.AddPage(UglyToad.PdfPig.Content.PageSize.A4)
                Dim dblY As Double = 780
                For Each strLine As String In strPage.Split(ChrW(10))
                    objPage.AddText(strLine, 12, New PdfPoint(50, dblY), objFont)
                    dblY -= 16
                Next
                colPages.Add(objPage)
            Next
            If objDoc.Outline.Count > 0 Then
                Dim colNodes As New List(Of BookmarkNode)
                For Each objEntry In objDoc.Outline
                    Dim objDest As New ExplicitDestination(objEntry.Page, ExplicitDestinationType.FitPage, ExplicitDestinationCoordinates.Empty)
                    colNodes.Add(New DocumentBookmarkNode(objEntry.Title, 0, objDest, New List(Of BookmarkNode)))
                Next
                objBuilder.Bookmarks = New Bookmarks(colNodes)
            End If
            Return objBuilder.Build()
        End Using
    End Function

    ''' <summary>
    ''' A main window set up and shown as frmMain_Load leaves it once the start checks have
    ''' passed: the toolbars, the logic class and its init. Load itself is unhooked, because its
    ''' copy-protection check ends the process here.
    ''' </summary>
    Friend Function MakeMainForm(ByVal objLogic As clsEbookLogic) As frmMain
        Dim frm As New frmMain
        Dim objLoad As [Delegate] = [Delegate].CreateDelegate(GetType(EventHandler), frm, "frmMain_Load")
        GetType(Form).GetEvent("Load").RemoveEventHandler(frm, objLoad)
        frm.GetType().GetMethod("SetupToolbars", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        frm.LogicClass = objLogic
        objLogic.init(frm)
        frm.Show()
        Pump()
        Return frm
    End Function

    ''' <summary>
    ''' Closes every modal window that opens from now on with the given result, after running
    ''' objAction on it, and logs its caption and texts in DialogLog.
    ''' </summary>
    Friend Sub AnswerDialogs(ByVal dlgResult As DialogResult, Optional ByVal objAction As Action(Of Form) = Nothing)
        StopAnsweringDialogs()
        m_dlgResult = dlgResult
        m_actDialog = objAction
        m_tmrDialogs = New Timer With {.Interval = 50}
        AddHandler m_tmrDialogs.Tick, AddressOf CloseModalForms
        m_tmrDialogs.Start()
    End Sub

    Friend Sub StopAnsweringDialogs()
        If m_tmrDialogs IsNot Nothing Then
            m_tmrDialogs.Stop()
            m_tmrDialogs.Dispose()
            m_tmrDialogs = Nothing
        End If
    End Sub

    Private Sub CloseModalForms(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If frm.Modal AndAlso frm.Visible Then
                Dim strLog As String = frm.Text
                For Each objField As FieldInfo In frm.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
                    If objField.FieldType Is GetType(String) Then strLog &= " " & CStr(objField.GetValue(frm))
                Next
                For Each ctl As Control In frm.Controls
                    strLog &= " " & ctl.Text
                Next
                DialogLog.Add(strLog)
                If m_actDialog IsNot Nothing Then m_actDialog(frm)
                frm.DialogResult = m_dlgResult
            End If
        Next
    End Sub

    ''' <summary>
    ''' A left-button drag in the viewer: pressed at the first point, moved through the others and
    ''' released at the last. Gives how far the viewer scrolled (the stand-in's scroll offsets).
    ''' </summary>
    Friend Function Drag(ByVal objViewer As AxXpdfViewer.AxXpdfViewer, ByVal ParamArray arrPoints() As Point) As Size
        Dim objFlags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim fldX As FieldInfo = objViewer.GetType().GetField("m_intScrollX", objFlags)
        Dim fldY As FieldInfo = objViewer.GetType().GetField("m_intScrollY", objFlags)
        Dim szStart As New Size(CInt(fldX.GetValue(objViewer)), CInt(fldY.GetValue(objViewer)))
        GetType(Control).GetMethod("OnMouseDown", objFlags).Invoke(objViewer, {New MouseEventArgs(MouseButtons.Left, 1, arrPoints(0).X, arrPoints(0).Y, 0)})
        For Each ptMove As Point In arrPoints.Skip(1)
            GetType(Control).GetMethod("OnMouseMove", objFlags).Invoke(objViewer, {New MouseEventArgs(MouseButtons.Left, 0, ptMove.X, ptMove.Y, 0)})
        Next
        Dim ptLast As Point = arrPoints(arrPoints.Length - 1)
        GetType(Control).GetMethod("OnMouseUp", objFlags).Invoke(objViewer, {New MouseEventArgs(MouseButtons.Left, 1, ptLast.X, ptLast.Y, 0)})
        Return New Size(CInt(fldX.GetValue(objViewer)), CInt(fldY.GetValue(objViewer))) - szStart
    End Function

    Friend Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

End Module
