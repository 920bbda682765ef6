' A small stand-in for Infragistics' expandable group box (UltraExpandableGroupBox and its panel),
' written from this project's callers and built on WinForms panels: a captioned header whose click
' folds the panel below it away or shows it again.

Imports Infragistics.Win

Namespace Infragistics.Win.Misc

    Public Enum GroupBoxViewStyle
        [Default]
        Office2007
    End Enum

    Public Class UltraExpandableGroupBoxPanel
        Inherits Panel
    End Class

    Public Class UltraExpandableGroupBox
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize

        Private Const m_intHeader As Integer = 20
        Private m_boolExpanded As Boolean = True
        Private m_boolFolding As Boolean
        Private m_sizExpanded As Size
        Private m_objContentAppearance As New Appearance

        Public Property Appearance As New Appearance
        Public Property ViewStyle As GroupBoxViewStyle

        Public Sub New()
            Padding = New Padding(3, m_intHeader, 3, 3)
            ResizeRedraw = True
        End Sub

        ' Its BackColor is the colour of the group's content.
        Public Property ContentAreaAppearance As Appearance
            Get
                Return m_objContentAppearance
            End Get
            Set(ByVal Value As Appearance)
                m_objContentAppearance = Value
                If Not Value.BackColor.IsEmpty Then BackColor = Value.BackColor
            End Set
        End Property

        ' The size when expanded; it follows resizing (by a splitter) while expanded.
        Public Property ExpandedSize As Size
            Get
                Return m_sizExpanded
            End Get
            Set(ByVal Value As Size)
                m_sizExpanded = Value
                If m_boolExpanded Then Size = Value
            End Set
        End Property

        ' True shows the panel at ExpandedSize; False folds the group to its header.
        Public Property Expanded As Boolean
            Get
                Return m_boolExpanded
            End Get
            Set(ByVal Value As Boolean)
                If Value = m_boolExpanded Then Exit Property
                m_boolExpanded = Value
                m_boolFolding = True
                For Each ctlChild As Control In Controls
                    ctlChild.Visible = Value
                Next
                Height = If(Value, m_sizExpanded.Height, m_intHeader)
                m_boolFolding = False
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
            MyBase.OnResize(eventargs)
            If m_boolExpanded AndAlso Not m_boolFolding Then m_sizExpanded = Size
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Y < m_intHeader Then Expanded = Not Expanded
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        ' Purpose : Draws the header: a frame, a fold sign (- or +) and the caption in Appearance's
        '           font.

            MyBase.OnPaint(e)
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, 0, 0, Width, m_intHeader)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, m_intHeader - 1)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            e.Graphics.DrawRectangle(SystemPens.ControlText, 5, 5, 9, 9)
            e.Graphics.DrawLine(SystemPens.ControlText, 7, 10, 12, 10)
            If Not m_boolExpanded Then e.Graphics.DrawLine(SystemPens.ControlText, 10, 7, 10, 12)
            Using objFont As Font = Appearance.FontData.ToFont(Font)
                TextRenderer.DrawText(e.Graphics, Text, objFont, New Rectangle(20, 0, Width - 24, m_intHeader), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End Using
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
