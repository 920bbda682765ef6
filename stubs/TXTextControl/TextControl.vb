' Stand-in for TX Text Control's TextControl, built on a RichTextBox from its callers here. Text,
' Find, Selection and link positions count a line end as two (vbCrLf); the RichTextBox as one.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace TXTextControl

    Public Enum EditMode
        Edit
        [ReadOnly]
    End Enum

    Public Enum StringStreamType
        HTMLFormat
        PlainText
    End Enum

    ' 25 = NoMessageBox + NoHighlight + Reverse. Find never shows a message or selects the hit.
    <Flags()> Public Enum FindOptions
        NoMessageBox = 1
        MatchCase = 2
        NoHighlight = 8
        Reverse = 16
    End Enum

    Public Class HypertextLink
        Public Property Text As String
        Public Property Start As Integer
    End Class

    Public Class HypertextLinkEventArgs
        Inherits EventArgs
        Public Property HypertextLink As HypertextLink
    End Class

    Public Class Selection

        Friend m_objOwner As TextControl

        Public Property Start() As Integer
            Get
                Return m_objOwner.ToShown(m_objOwner.SelectionStart)
            End Get
            Set(ByVal value As Integer)
                m_objOwner.Select(m_objOwner.ToBox(value), 0)
            End Set
        End Property

        ' Mono's SelectionLength counts a line end as two.
        Public Property Length() As Integer
            Get
                Return Text.Length
            End Get
            Set(ByVal value As Integer)
                Dim intStart As Integer = m_objOwner.SelectionStart
                m_objOwner.Select(intStart, m_objOwner.ToBox(Start + value) - intStart)
            End Set
        End Property

        Public ReadOnly Property Text() As String
            Get
                Return TextControl.Lf(m_objOwner.SelectedText).Replace(vbLf, vbCrLf)
            End Get
        End Property

    End Class

    Public Class TextControl
        Inherits RichTextBox

        Public Event HypertextLinkClicked(ByVal sender As Object, ByVal e As HypertextLinkEventArgs)

        Private m_colLinks As New List(Of HypertextLink)

        ' A format of the HTML reader, or of a run of shown text.
        Private Class clsFormat
            Public Tag As String, Bold As Boolean, Size As Single
            Public Fore As Color, Back As Color, Start As Integer, Length As Integer
            Public Function Copy(ByVal strTag As String, ByVal intStart As Integer, ByVal intLength As Integer) As clsFormat
                Copy = CType(MemberwiseClone(), clsFormat)
                Copy.Tag = strTag
                Copy.Start = intStart
                Copy.Length = intLength
            End Function
        End Class

        Public Property EditMode() As EditMode
            Get
                Return If(MyBase.ReadOnly, EditMode.ReadOnly, EditMode.Edit)
            End Get
            Set(ByVal value As EditMode)
                MyBase.ReadOnly = (value = EditMode.ReadOnly)
                BackColor = SystemColors.Window
            End Set
        End Property

        Public ReadOnly Property Selection As New Selection With {.m_objOwner = Me}

        ' Purpose : The shown text with vbCrLf line ends. Setting it drops the links.
        Public Overrides Property Text() As String
            Get
                Return Lf(MyBase.Text).Replace(vbLf, vbCrLf)
            End Get
            Set(ByVal value As String)
                m_colLinks = New List(Of HypertextLink)
                MyBase.Text = Lf("" & value)
            End Set
        End Property

        Friend Shared Function Lf(ByVal strText As String) As String
            Return strText.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
        End Function

        ' Purpose : RichTextBox position to shown position, and back.
        Friend Function ToShown(ByVal intPos As Integer) As Integer
            Dim strText As String = Strings.Left(Lf(MyBase.Text), Math.Max(0, intPos))
            Return strText.Length + strText.Split(ControlChars.Lf).Length - 1
        End Function

        Friend Function ToBox(ByVal intPos As Integer) As Integer
            Dim strText As String = Strings.Left(Text, Math.Max(0, intPos))
            Return strText.Length - (strText.Length - strText.Replace(vbCrLf, "").Length) \ 2
        End Function

        ' Purpose : Position of strFind at or after intStart (Reverse: before it) in Text, or -1.
        Public Shadows Function Find(ByVal strFind As String, ByVal intStart As Integer, ByVal options As FindOptions) As Integer
            ' Find here only returns a position: it never shows a message box and never selects
            ' the hit, whatever NoMessageBox and NoHighlight say. TX Text Control shows a message
            ' when nothing is found unless NoMessageBox is set, and selects a found string unless
            ' NoHighlight is set.
            Dim strText As String = Text
            Dim intCompare As StringComparison = If((options And FindOptions.MatchCase) <> 0, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            If (options And FindOptions.Reverse) <> 0 Then
                Find = Strings.Left(strText, Math.Max(0, intStart - 1 + strFind.Length)).LastIndexOf(strFind, intCompare)
            Else
                Find = strText.IndexOf(strFind, Math.Min(Math.Max(0, intStart), strText.Length), intCompare)
            End If
        End Function

        ' Purpose : Shows plain text, or HTML with <a>...</a> as links, bold, size and colours.
        Public Sub Load(ByVal strText As String, ByVal format As StringStreamType)
            If format <> StringStreamType.HTMLFormat Then
                Text = strText
                Exit Sub
            End If

            ' This HTML reading keeps only bold, font size, text and background colours, line
            ' breaks and links. Italics, underlines, lists and tables, which TX Text Control's
            ' HTML import keeps, become plain runs and line ends here.
            Dim sb As New StringBuilder
            Dim colRuns As New List(Of clsFormat)
            Dim colLinks As New List(Of HypertextLink)
            Dim colStack As New List(Of clsFormat) From {New clsFormat With {.Tag = "", .Size = Font.SizeInPoints, .Fore = ForeColor, .Back = BackColor}}
            Dim intLink As Integer = -1

            For Each objToken As Match In Regex.Matches(strText, "<([^>]*)>?|[^<]+")
                Dim strTag As String = objToken.Groups(1).Value.Trim()
                Dim boolEnd As Boolean = (sb.Length = 0 OrElse InStr(" " & vbLf, sb(sb.Length - 1)) > 0)
                If Not objToken.Value.StartsWith("<") Then
                    ' Whitespace becomes one space, none at a line start.
                    Dim strChunk As String = Regex.Replace(objToken.Value, "\s+", " ")
                    If boolEnd Then strChunk = strChunk.TrimStart()
                    strChunk = Net.WebUtility.HtmlDecode(strChunk).Replace(ChrW(160), " ")
                    colRuns.Add(colStack(colStack.Count - 1).Copy("", sb.Length, strChunk.Length))
                    sb.Append(strChunk)
                    Continue For
                End If

                Dim strName As String = Regex.Match(strTag, "^/?([^\s/]*)").Groups(1).Value.ToLower()
                If strName = "br" OrElse Not boolEnd AndAlso Regex.IsMatch(strName, "^(p|div|h\d|li|tr|table|hr)$") Then sb.Append(vbLf)
                If strTag.StartsWith("/") Then
                    If strName = "a" AndAlso intLink >= 0 Then
                        colLinks.Add(New HypertextLink With {.Text = sb.ToString(intLink, sb.Length - intLink).Replace(vbLf, vbCrLf), _
                            .Start = intLink + sb.ToString(0, intLink).Split(ControlChars.Lf).Length - 1})
                        intLink = -1
                    End If
                    ' Also closes what was left open inside it.
                    Dim intTop As Integer = colStack.FindLastIndex(Function(o) o.Tag = strName)
                    If intTop > 0 Then colStack.RemoveRange(intTop, colStack.Count - intTop)
                ElseIf Not strTag.EndsWith("/") Then
                    Dim objFormat As clsFormat = colStack(colStack.Count - 1).Copy(strName, 0, 0)
                    If strName Like "h[1-6]" Then objFormat.Size = New Single() {24, 18, 14, 12, 10, 8}(CInt(strName.Substring(1)) - 1)
                    If strName Like "h[1-6]" OrElse strName = "b" OrElse strName = "strong" Then objFormat.Bold = True
                    If strName = "a" Then objFormat.Fore = Color.Blue
                    For Each objMatch As Match In Regex.Matches(strTag, "\s(\w+)\s*=\s*(""[^""]*""|'[^']*'|[^\s""']+)")
                        ApplyStyle(objFormat, objMatch.Groups(1).Value.ToLower(), objMatch.Groups(2).Value.Trim(""""c, "'"c))
                    Next
                    colStack.Add(objFormat)
                    If strName = "a" Then intLink = sb.Length
                End If
            Next

            ' As RTF, as Mono formats selections slowly; its RTF reader skips backgrounds.
            Dim sbRtf As New StringBuilder
            Dim colColours As New List(Of Color)
            Dim intDone As Integer
            For Each objRun As clsFormat In colRuns
                If Not colColours.Contains(objRun.Fore) Then colColours.Add(objRun.Fore)
                sbRtf.Append("{\fs" & CInt(objRun.Size * 2) & "\cf" & (colColours.IndexOf(objRun.Fore) + 1) & If(objRun.Bold, "\b ", " ") & _
                    RtfText(sb.ToString(intDone, objRun.Start + objRun.Length - intDone)) & "}")
                intDone = objRun.Start + objRun.Length
            Next
            Rtf = "{\rtf1\ansi{\fonttbl{\f0 " & Font.Name & ";}}{\colortbl;" & String.Join("", colColours.ConvertAll(Function(c) "\red" & c.R & "\green" & c.G & "\blue" & c.B & ";")) & _
                "}" & sbRtf.ToString() & RtfText(sb.ToString(intDone, sb.Length - intDone)) & "}"
            m_colLinks = colLinks
            For Each objRun As clsFormat In colRuns
                If objRun.Back.ToArgb <> BackColor.ToArgb Then
                    MyBase.Select(objRun.Start, objRun.Length)
                    SelectionBackColor = objRun.Back
                End If
            Next
            MyBase.Select(0, 0)
        End Sub

        Private Shared Function RtfText(ByVal strText As String) As String
            Return Regex.Replace(strText, "[\\{}\n\u0080-\uFFFF]", Function(m As Match) If(m.Value = vbLf, "\par ", If(AscW(m.Value) < 128, "\" & m.Value, _
                "\u" & (AscW(m.Value) - If(AscW(m.Value) > 32767, 65536, 0)) & "?")))
        End Function

        ' Purpose : Applies a tag's attribute or a style's property.
        Private Shared Sub ApplyStyle(ByVal objFormat As clsFormat, ByVal strName As String, ByVal strValue As String)
            Try
                Select Case strName
                    Case "style"
                        For Each objMatch As Match In Regex.Matches(strValue, "([\w-]+)\s*:\s*([^;]+)")
                            ApplyStyle(objFormat, objMatch.Groups(1).Value.ToLower(), objMatch.Groups(2).Value.Trim())
                        Next
                    Case "color"
                        objFormat.Fore = ColorTranslator.FromHtml(strValue)
                    Case "background-color"
                        objFormat.Back = ColorTranslator.FromHtml(strValue)
                    Case "font-size"
                        objFormat.Size = CSng(Val(strValue))
                    Case "size"
                        objFormat.Size = New Single() {8, 10, 12, 14, 18, 24, 36}(CInt(strValue) - 1)
                End Select
            Catch ex As Exception

            End Try
        End Sub

        ' Purpose : A left click leaving the caret in a link raises HypertextLinkClicked.
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left OrElse SelectionLength <> 0 Then Exit Sub
            Dim intCaret As Integer = Selection.Start
            Dim objLink As HypertextLink = m_colLinks.Find(Function(o) intCaret >= o.Start AndAlso intCaret <= o.Start + o.Text.Length)
            If objLink IsNot Nothing Then RaiseEvent HypertextLinkClicked(Me, New HypertextLinkEventArgs With {.HypertextLink = objLink})
        End Sub

        ' Purpose : A left click at the caret (mouse up, then Click), for tests.
        Public Sub PerformClick()
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            OnClick(EventArgs.Empty)
        End Sub

    End Class

End Namespace
