' Stand-in for the Xpdf ActiveX PDF viewer control, which cannot run here (no COM). It draws no PDF
' graphics: it reads each page's words with PdfPig when a file is loaded and paints a plain picture
' of its state (white pages, the words where PdfPig places them, highlights, find hit, selection).
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports UglyToad.PdfPig

Namespace AxXpdfViewer

    Public Class IXpdfViewerEvents_linkClickEvent
        Public linkType As String
    End Class

    ' x, y in the control's pixels; button 1 left, 2 right, 4 middle, 0 none (a move).
    Public Class IXpdfViewerEvents_MouseDownEvent
        Public x, y As Integer, button As Short
    End Class

    Public Class IXpdfViewerEvents_MouseUpEvent
        Public x, y As Integer, button As Short
    End Class

    Public Class IXpdfViewerEvents_MouseMoveEvent
        Public x, y As Integer, button As Short
    End Class

    Public Class AxXpdfViewer
        Inherits Control
        Implements ISupportInitialize

        ' A word: its box and baseline in page points with y flipped (0 = top), its point size,
        ' the drawing size that fits its box, its offset in the page text and its line number.
        Private Class clsWord
            Public Text As String
            Public Box As RectangleF
            Public Base, Size, DrawSize As Single
            Public Start, Line As Integer
        End Class

        Private Class clsPage
            Public Width, Height As Single
            Public Rotation As Integer
            Public Text As String
            Public Words As New List(Of clsWord)
        End Class

        Private Const m_intMargin As Integer = 10

        Private m_colPages As New List(Of clsPage)
        Private m_intCurrentPage, m_intRotate, m_intScrollX, m_intScrollY As Integer
        Private m_intZoom As Integer = 100
        Private m_boolSelection, m_boolDragging, m_boolHitSelected As Boolean
        Private m_intSelX0, m_intSelY0, m_intSelX1, m_intSelY1, m_intDragX, m_intDragY As Integer
        Private m_intHitPage, m_intHitStart, m_intHitLength As Integer
        Private m_strHighlightWords As String() = New String() {}
        Private m_colHighlight As New HashSet(Of String)
        Private m_clrHighlight As Color = Color.Yellow

        Public Event pageChange(sender As Object, e As EventArgs)
        Public Event selectDone(sender As Object, e As EventArgs)
        ''' <summary>
        ''' Nothing in this stub raises linkClick, and enableHyperlinks is stored but has no effect,
        ''' so handlers never receive link clicks; the real viewer reports clicks on a PDF's links
        ''' through this event.
        ''' </summary>
        Public Event linkClick(sender As Object, e As IXpdfViewerEvents_linkClickEvent)
        Public Event MouseDownEvent(sender As Object, e As IXpdfViewerEvents_MouseDownEvent)
        Public Event MouseUpEvent(sender As Object, e As IXpdfViewerEvents_MouseUpEvent)
        Public Event MouseMoveEvent(sender As Object, e As IXpdfViewerEvents_MouseMoveEvent)

        Public Property continuousMode As Boolean
        Public Property enableHyperlinks As Boolean = True
        Public Property enableMouseEvents As Boolean
        Public Property enableMouseMoveEvents As Boolean
        Public Property enableMouseBtnEvents As Short
        Public Property selectMode As Boolean
        ''' <summary>
        ''' OcxState is only stored in this stub, whereas on an AxHost-based wrapper setting it
        ''' applies the saved designer state to the ActiveX control.
        ''' </summary>
        Public Property OcxState As AxHost.State

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            BackColor = Color.DarkGray
        End Sub

        ''' <summary>
        ''' BeginInit and EndInit do nothing in this stub, whereas AxHost uses them to bracket
        ''' designer initialisation and to finish setting up the ActiveX control in EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub loadFileWithPassword(fileName As String, password As String)

        ' Purpose : Reads every page's size, rotation and words from exactly the path given (a
        '           failure to open throws), closes the file and shows page 1.

            Dim colPages As New List(Of clsPage)
            Using objDoc = PdfDocument.Open(fileName, New ParsingOptions With {.Password = If(password, "")})
                For Each objPdfPage In objDoc.GetPages()
                    Dim objPage As New clsPage With {.Width = objPdfPage.Width, .Height = objPdfPage.Height, .Rotation = objPdfPage.Rotation.Value}
                    Dim objText As New System.Text.StringBuilder
                    Dim objLast As clsWord = Nothing
                    For Each objPdfWord In objPdfPage.GetWords()
                        If String.IsNullOrWhiteSpace(objPdfWord.Text) Then Continue For
                        Dim b = objPdfWord.BoundingBox
                        Dim objWord As New clsWord With {.Text = objPdfWord.Text, .Size = objPdfWord.Letters(0).PointSize,
                            .Box = New RectangleF(b.Left, objPage.Height - b.Top, b.Width, b.Height),
                            .Base = objPage.Height - objPdfWord.Letters(0).StartBaseLine.Y}
                        If objLast IsNot Nothing Then
                            ' a word that does not overlap the previous one vertically starts a new line
                            objWord.Line = objLast.Line + If(Math.Min(objWord.Box.Bottom, objLast.Box.Bottom) <= Math.Max(objWord.Box.Top, objLast.Box.Top), 1, 0)
                            objText.Append(If(objWord.Line = objLast.Line, " ", vbCrLf))
                        End If
                        objWord.Start = objText.Length
                        objText.Append(objWord.Text)
                        objPage.Words.Add(objWord)
                        objLast = objWord
                    Next
                    objPage.Text = objText.ToString()
                    colPages.Add(objPage)
                Next
            End Using

            m_colPages = colPages
            m_boolSelection = False
            m_boolHitSelected = False
            m_intHitPage = 0
            m_intScrollX = 0
            m_intScrollY = 0
            m_intCurrentPage = Math.Min(1, m_colPages.Count)
            Invalidate()
            RaiseEvent pageChange(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property numPages As Integer
            Get
                Return m_colPages.Count
            End Get
        End Property

        Public Property currentPage As Integer
            Get
                Return m_intCurrentPage
            End Get
            Set(value As Integer)
                If value < 1 OrElse value > m_colPages.Count OrElse value = m_intCurrentPage Then Exit Property
                m_intCurrentPage = value
                m_intScrollY = 0
                Invalidate()
                RaiseEvent pageChange(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub gotoFirstPage()
            currentPage = 1
        End Sub

        Public Sub gotoLastPage()
            currentPage = m_colPages.Count
        End Sub

        Public Sub gotoNextPage()
            currentPage = m_intCurrentPage + 1
        End Sub

        Public Sub gotoPreviousPage()
            currentPage = m_intCurrentPage - 1
        End Sub

        Public Property rotate As Integer
            Get
                Return m_intRotate
            End Get
            Set(value As Integer)
                m_intRotate = ((((value Mod 360) + 360) Mod 360) \ 90) * 90
                Invalidate()
            End Set
        End Property

        Public Function getPageRotation(page As Integer) As Integer
            If page < 1 OrElse page > m_colPages.Count Then Return 0
            Return m_colPages(page - 1).Rotation
        End Function

        ' > 0 a percentage, -1 fit page, -2 fit width
        Public Property zoom As Integer
            Get
                Return m_intZoom
            End Get
            Set(value As Integer)
                If value > 0 OrElse value = -1 OrElse value = -2 Then m_intZoom = value
                Invalidate()
            End Set
        End Property

        Public Sub scrollBy(dx As Integer, dy As Integer)
            m_intScrollX += dx
            m_intScrollY += dy
            ClampScroll(GetScale())
            Invalidate()
        End Sub

        Public Function getSelection(ByRef x0 As Integer, ByRef y0 As Integer, ByRef x1 As Integer, ByRef y1 As Integer) As Boolean
            If Not m_boolSelection Then Return False
            x0 = m_intSelX0 : y0 = m_intSelY0 : x1 = m_intSelX1 : y1 = m_intSelY1
            Return True
        End Function

        Public Sub setSelection(x0 As Integer, y0 As Integer, x1 As Integer, y1 As Integer)
            m_intSelX0 = Math.Min(x0, x1) : m_intSelX1 = Math.Max(x0, x1)
            m_intSelY0 = Math.Min(y0, y1) : m_intSelY1 = Math.Max(y0, y1)
            m_boolSelection = True
            m_boolHitSelected = False
            Invalidate()
        End Sub

        Public Sub clearSelection()
            m_boolSelection = False
            m_boolHitSelected = False
            Invalidate()
        End Sub

        Public Sub zoomToRect(x0 As Integer, y0 As Integer, x1 As Integer, y1 As Integer)

        ' Purpose : Zooms so that this pixel rectangle of the current view fills the control (zoom
        '           kept within 10..800 %) and scrolls its centre to the control's centre.

            If m_intCurrentPage < 1 Then Exit Sub
            Dim objPage = m_colPages(m_intCurrentPage - 1)
            Dim dblScale = GetScale()
            ClampScroll(dblScale)
            m_intZoom = CInt(Math.Max(10, Math.Min(800, dblScale * 100 * Math.Min(ClientSize.Width / Math.Max(1, Math.Abs(x1 - x0)), ClientSize.Height / Math.Max(1, Math.Abs(y1 - y0))))))
            Dim dblRatio = m_intZoom / 100.0 / dblScale
            ' the rectangle's centre relative to the page's corner, at the new zoom
            Dim dblCX = ((x0 + x1) / 2.0 - PageLeft(objPage, dblScale)) * dblRatio
            Dim dblCY = ((y0 + y1) / 2.0 - m_intMargin + m_intScrollY) * dblRatio
            m_intScrollX = 0
            m_intScrollX = CInt(PageLeft(objPage, m_intZoom / 100.0) + dblCX - ClientSize.Width / 2.0)
            m_intScrollY = CInt(m_intMargin + dblCY - ClientSize.Height / 2.0)
            ClampScroll(m_intZoom / 100.0)
            Invalidate()
        End Sub

        Public Function findText(text As String, backward As Boolean) As Boolean

        ' Purpose : Case-insensitive search of the pages' text from the last hit (else from the
        '           current page's start, or its end backwards). A hit moves to its page and becomes
        '           the selected text; when nothing is found the last hit stays.

            If m_intCurrentPage < 1 OrElse String.IsNullOrEmpty(text) Then Return False
            Dim intPage = If(m_intHitPage > 0, m_intHitPage, m_intCurrentPage)
            Dim intFrom = If(m_intHitPage = 0, If(backward, Integer.MaxValue, 0), If(backward, m_intHitStart - 1, m_intHitStart + m_intHitLength))
            Do While intPage >= 1 AndAlso intPage <= m_colPages.Count
                Dim strPage = m_colPages(intPage - 1).Text
                Dim intPos = -1
                If Not backward AndAlso intFrom <= strPage.Length Then intPos = strPage.IndexOf(text, intFrom, StringComparison.OrdinalIgnoreCase)
                If backward Then
                    For intI = Math.Min(intFrom, strPage.Length - text.Length) To 0 Step -1
                        If String.Compare(strPage, intI, text, 0, text.Length, StringComparison.OrdinalIgnoreCase) = 0 Then intPos = intI : Exit For
                    Next
                End If
                If intPos >= 0 Then
                    m_intHitPage = intPage
                    m_intHitStart = intPos
                    m_intHitLength = text.Length
                    m_boolHitSelected = True
                    m_boolSelection = False
                    Invalidate()
                    currentPage = intPage
                    Return True
                End If
                intPage += If(backward, -1, 1)
                intFrom = If(backward, Integer.MaxValue, 0)
            Loop
            Return False
        End Function

        Public Function getPageText(page As Integer) As String
            If page < 1 OrElse page > m_colPages.Count Then Return ""
            Return m_colPages(page - 1).Text
        End Function

        Public Function getSelectedText() As String

        ' Purpose : The words of the current page whose boxes, as shown now, lie inside the selection
        '           rectangle (a line's words joined by spaces, lines by vbCrLf); else the last find hit.

            If m_boolSelection AndAlso m_intCurrentPage > 0 Then
                Dim objPage = m_colPages(m_intCurrentPage - 1)
                Dim objSel As New RectangleF(m_intSelX0 - 0.5F, m_intSelY0 - 0.5F, m_intSelX1 - m_intSelX0 + 1, m_intSelY1 - m_intSelY0 + 1)
                Dim objText As New System.Text.StringBuilder
                Dim intLine = -1
                ClampScroll(GetScale())
                Using objMatrix = PageMatrix(objPage, GetScale(), m_intMargin - m_intScrollY)
                    For Each objWord In objPage.Words
                        Dim pts() As PointF = {objWord.Box.Location, objWord.Box.Location + objWord.Box.Size}
                        objMatrix.TransformPoints(pts)
                        If objSel.Contains(pts(0)) AndAlso objSel.Contains(pts(1)) Then
                            If intLine >= 0 Then objText.Append(If(objWord.Line = intLine, " ", vbCrLf))
                            objText.Append(objWord.Text)
                            intLine = objWord.Line
                        End If
                    Next
                End Using
                Return objText.ToString()
            End If
            If m_boolHitSelected Then Return m_colPages(m_intHitPage - 1).Text.Substring(m_intHitStart, m_intHitLength)
            Return ""
        End Function

        Public Function getSelectionImage() As Bitmap

        ' Purpose : A picture of the selected area as the control paints it (without the dashed
        '           outline); Nothing when there is no selection.

            If Not m_boolSelection OrElse ClientSize.Width < 1 OrElse ClientSize.Height < 1 Then Return Nothing
            Dim objArea = Rectangle.Intersect(Rectangle.FromLTRB(m_intSelX0, m_intSelY0, m_intSelX1, m_intSelY1), ClientRectangle)
            If objArea.Width < 1 OrElse objArea.Height < 1 Then Return Nothing
            Using objView As New Bitmap(ClientSize.Width, ClientSize.Height)
                Using g = System.Drawing.Graphics.FromImage(objView)
                    PaintView(g, False)
                End Using
                Return objView.Clone(objArea, objView.PixelFormat)
            End Using
        End Function

        Public Sub setHighlight(words As String(), colour As Color)
            m_strHighlightWords = If(words Is Nothing, New String() {}, CType(words.Clone(), String()))
            m_colHighlight.Clear()
            For Each strWord In m_strHighlightWords
                If NormaliseWord(strWord) <> "" Then m_colHighlight.Add(NormaliseWord(strWord))
            Next
            m_clrHighlight = colour
            Invalidate()
        End Sub

        Public ReadOnly Property highlightWords As String()
            Get
                Return CType(m_strHighlightWords.Clone(), String())
            End Get
        End Property

        ' Lower case, without the punctuation around it.
        Private Function NormaliseWord(strWord As String) As String
            Dim intStart = 0, intEnd = If(strWord, "").Length - 1
            Do While intStart <= intEnd AndAlso Not Char.IsLetterOrDigit(strWord(intStart))
                intStart += 1
            Loop
            Do While intEnd >= intStart AndAlso Not Char.IsLetterOrDigit(strWord(intEnd))
                intEnd -= 1
            Loop
            Return If(intEnd < intStart, "", strWord.Substring(intStart, intEnd - intStart + 1).ToLowerInvariant())
        End Function

        ' Pixels per page point: the zoom percentage, or the fit of the current page.
        Private Function GetScale() As Double
            If m_intCurrentPage < 1 Then Return 1
            If m_intZoom > 0 Then Return m_intZoom / 100.0
            Dim szPage = RotatedSize(m_colPages(m_intCurrentPage - 1), 1)
            Dim dblFit = (ClientSize.Width - 2 * m_intMargin) / szPage.Width
            If m_intZoom = -1 Then dblFit = Math.Min(dblFit, (ClientSize.Height - 2 * m_intMargin) / szPage.Height)
            Return Math.Max(0.01, dblFit)
        End Function

        Private Function RotatedSize(objPage As clsPage, dblScale As Double) As SizeF
            If m_intRotate Mod 180 = 90 Then Return New SizeF(CSng(objPage.Height * dblScale), CSng(objPage.Width * dblScale))
            Return New SizeF(CSng(objPage.Width * dblScale), CSng(objPage.Height * dblScale))
        End Function

        ' A page's left edge on screen: centred when it fits, else at the margin; less the scroll.
        Private Function PageLeft(objPage As clsPage, dblScale As Double) As Single
            Dim sngWidth = RotatedSize(objPage, dblScale).Width
            Return If(sngWidth + 2 * m_intMargin <= ClientSize.Width, (ClientSize.Width - sngWidth) / 2, m_intMargin) - m_intScrollX
        End Function

        Private Sub ClampScroll(dblScale As Double)
            If m_intCurrentPage < 1 Then Exit Sub
            Dim szPage = RotatedSize(m_colPages(m_intCurrentPage - 1), dblScale)
            m_intScrollX = Math.Max(0, Math.Min(m_intScrollX, CInt(szPage.Width) + 2 * m_intMargin - ClientSize.Width))
            m_intScrollY = Math.Max(0, Math.Min(m_intScrollY, CInt(szPage.Height) + 2 * m_intMargin - ClientSize.Height))
        End Sub

        ' Maps a page's points (y flipped) to control pixels: scale, viewer rotation, position.
        Private Function PageMatrix(objPage As clsPage, dblScale As Double, sngTop As Single) As Matrix
            Dim sngLeft = PageLeft(objPage, dblScale)
            Dim sngW = CSng(objPage.Width * dblScale), sngH = CSng(objPage.Height * dblScale)
            Dim objMatrix As New Matrix()
            Select Case m_intRotate
                Case 90 : objMatrix.Translate(sngLeft + sngH, sngTop)
                Case 180 : objMatrix.Translate(sngLeft + sngW, sngTop + sngH)
                Case 270 : objMatrix.Translate(sngLeft, sngTop + sngW)
                Case Else : objMatrix.Translate(sngLeft, sngTop)
            End Select
            objMatrix.Rotate(m_intRotate)
            objMatrix.Scale(CSng(dblScale), CSng(dblScale))
            Return objMatrix
        End Function

        Private Sub PaintView(g As System.Drawing.Graphics, boolShowSelection As Boolean)

        ' Purpose : Paints the current page (in continuous mode the following ones too while there is
        '           room): white page, words at their PdfPig boxes in the viewer's rotation with the
        '           highlighted words and the find hit marked, a page label and the selection.

            g.Clear(BackColor)
            If m_intCurrentPage < 1 Then Exit Sub
            Dim dblScale = GetScale()
            ClampScroll(dblScale)
            Dim sngTop As Single = m_intMargin - m_intScrollY
            Using objHighlight As New SolidBrush(m_clrHighlight), objHit As New SolidBrush(Color.FromArgb(140, 51, 153, 255)), objBorder As New Pen(Color.Black, 0)
                For intPage = m_intCurrentPage To m_colPages.Count
                    Dim objPage = m_colPages(intPage - 1)
                    Using objMatrix = PageMatrix(objPage, dblScale, sngTop)
                        g.Transform = objMatrix
                    End Using
                    g.FillRectangle(Brushes.White, 0, 0, objPage.Width, objPage.Height)
                    g.DrawRectangle(objBorder, 0, 0, objPage.Width, objPage.Height)
                    For Each objWord In objPage.Words
                        If m_colHighlight.Contains(NormaliseWord(objWord.Text)) Then g.FillRectangle(objHighlight, objWord.Box)
                        If m_boolHitSelected AndAlso intPage = m_intHitPage AndAlso objWord.Start < m_intHitStart + m_intHitLength AndAlso objWord.Start + objWord.Text.Length > m_intHitStart Then g.FillRectangle(objHit, objWord.Box)
                        If objWord.DrawSize = 0 Then
                            ' the point size, narrowed (measured once, unscaled) when the drawing font is wider than the box
                            Using objBmp As New Bitmap(1, 1), gMeasure = System.Drawing.Graphics.FromImage(objBmp), objFont = NewFont(objWord.Size)
                                objWord.DrawSize = Math.Min(objWord.Size, objWord.Size * objWord.Box.Width / Math.Max(1, gMeasure.MeasureString(objWord.Text, objFont, PointF.Empty, StringFormat.GenericTypographic).Width))
                            End Using
                        End If
                        Using objFont = NewFont(objWord.DrawSize)
                            g.DrawString(objWord.Text, objFont, Brushes.Black, objWord.Box.Left, objWord.Base - objWord.DrawSize * 0.93F, StringFormat.GenericTypographic)
                        End Using
                    Next
                    g.ResetTransform()
                    sngTop += RotatedSize(objPage, dblScale).Height + m_intMargin
                    If Not continuousMode OrElse sngTop >= ClientSize.Height Then Exit For
                Next
            End Using

            Dim strLabel = "Page " & m_intCurrentPage & " / " & m_colPages.Count
            Dim objLabel As New RectangleF(PointF.Empty, g.MeasureString(strLabel, Font))
            objLabel.Offset(ClientSize.Width - objLabel.Width - 4, ClientSize.Height - objLabel.Height - 4)
            g.FillRectangle(Brushes.LightYellow, objLabel)
            g.DrawString(strLabel, Font, Brushes.Black, objLabel.Location)

            If boolShowSelection AndAlso m_boolSelection Then
                Using objPen As New Pen(Color.Blue, 1) With {.DashStyle = DashStyle.Dash}
                    g.DrawRectangle(objPen, m_intSelX0, m_intSelY0, m_intSelX1 - m_intSelX0, m_intSelY1 - m_intSelY0)
                End Using
            End If
        End Sub

        Private Function NewFont(sngSize As Single) As Font
            Return New Font(FontFamily.GenericSansSerif, Math.Max(1, sngSize), GraphicsUnit.Pixel)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            PaintView(e.Graphics, True)
            MyBase.OnPaint(e)
        End Sub

        Private Function ButtonCode(objButtons As MouseButtons) As Short
            If (objButtons And MouseButtons.Left) <> 0 Then Return 1
            If (objButtons And MouseButtons.Right) <> 0 Then Return 2
            If (objButtons And MouseButtons.Middle) <> 0 Then Return 4
            Return 0
        End Function

        ' In select mode a left drag marks the selection; its release raises selectDone.
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If selectMode AndAlso e.Button = MouseButtons.Left Then
                m_boolDragging = True
                m_intDragX = e.X : m_intDragY = e.Y
                setSelection(e.X, e.Y, e.X, e.Y)
            End If
            If enableMouseEvents Then RaiseEvent MouseDownEvent(Me, New IXpdfViewerEvents_MouseDownEvent With {.x = e.X, .y = e.Y, .button = ButtonCode(e.Button)})
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If m_boolDragging Then setSelection(m_intDragX, m_intDragY, e.X, e.Y)
            If enableMouseEvents AndAlso enableMouseMoveEvents Then RaiseEvent MouseMoveEvent(Me, New IXpdfViewerEvents_MouseMoveEvent With {.x = e.X, .y = e.Y, .button = ButtonCode(e.Button)})
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim boolDone = m_boolDragging AndAlso e.Button = MouseButtons.Left
            If boolDone Then
                m_boolDragging = False
                setSelection(m_intDragX, m_intDragY, e.X, e.Y)
            End If
            If enableMouseEvents Then RaiseEvent MouseUpEvent(Me, New IXpdfViewerEvents_MouseUpEvent With {.x = e.X, .y = e.Y, .button = ButtonCode(e.Button)})
            If boolDone Then RaiseEvent selectDone(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
