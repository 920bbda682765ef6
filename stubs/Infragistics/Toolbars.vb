' A small stand-in for Infragistics' toolbars manager (UltraToolbarsManager, its dock areas, toolbars
' and tools), written from this project's callers and built on WinForms: each tool of a docked
' toolbar is shown in its dock area as a Button, CheckBox, Label, TextBox or ComboBox.

Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinToolbars

    Public Enum DockedPosition
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum ToolDisplayStyle
        [Default]
        ImageAndText
        TextOnlyAlways
    End Enum

    Public Enum ToolbarStyle
        [Default]
        OfficeXP
    End Enum

    Public Enum GrabHandleStyle
        [Default]
        Hide
    End Enum

    Public Class ToolEventArgs
        Inherits EventArgs
        Public Property Tool As ToolBase
    End Class

    Public Class ToolClickEventArgs
        Inherits ToolEventArgs
    End Class

    Public Class ToolKeyEventArgs
        Inherits ToolEventArgs
        Public Property KeyCode As Keys
    End Class

    ' Settings kept without effect here: the toolbars are always docked and shown.
    Public Class ToolbarSettings
        Public Property ToolDisplayStyle As ToolDisplayStyle
        Public Property UseLargeImages As DefaultableBoolean
        Public Property AllowFloating As DefaultableBoolean
        Public Property AllowHiding As DefaultableBoolean
        Public Property AllowDockBottom As DefaultableBoolean
        Public Property AllowDockLeft As DefaultableBoolean
        Public Property AllowDockRight As DefaultableBoolean
        Public Property AllowCustomize As DefaultableBoolean
        Public Property FillEntireRow As DefaultableBoolean
        Public Property GrabHandleStyle As GrabHandleStyle
    End Class

    Public Class ToolAppearances
        Public Property Appearance As Appearance
    End Class

    Public Class InstanceProps
        Public Property IsFirstInGroup As Boolean
    End Class

    Public Class SharedProps
        Friend m_objTool As ToolBase
        Private m_boolVisible As Boolean = True
        Private m_boolEnabled As Boolean = True

        Public Property Caption As String = ""
        Public Property Category As String
        ''' <summary>
        ''' DisplayStyle is only stored here, and SetImage shows the large image whenever
        ''' AppearancesLarge holds one. In Infragistics, TextOnlyAlways shows the caption without an
        ''' image.
        ''' </summary>
        Public Property DisplayStyle As ToolDisplayStyle
        Public ReadOnly Property AppearancesLarge As New ToolAppearances

        ' Visible and Enabled show at once on the tool's control.
        Public Property Visible As Boolean
            Get
                Return m_boolVisible
            End Get
            Set(ByVal Value As Boolean)
                m_boolVisible = Value
                m_objTool.UpdateControl()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return m_boolEnabled
            End Get
            Set(ByVal Value As Boolean)
                m_boolEnabled = Value
                m_objTool.UpdateControl()
            End Set
        End Property
    End Class

    Public MustInherit Class ToolBase
        Friend m_objManager As UltraToolbarsManager
        Friend m_ctlShown As Control

        Public ReadOnly Property Key As String
        Public Property Tag As Object
        Public ReadOnly Property SharedProps As New SharedProps With {.m_objTool = Me}
        Public ReadOnly Property InstanceProps As New InstanceProps

        Protected Sub New(ByVal strKey As String)
            Key = strKey
        End Sub

        Friend Function ShowControl() As Control

        ' Purpose : Makes the control that shows this tool in a dock area; Caption, Visible,
        '           Enabled and the tool's own values go to it from then on.

            m_ctlShown = MakeControl()
            m_ctlShown.Tag = Me
            If Not TypeOf Me Is TextBoxTool Then m_ctlShown.Text = SharedProps.Caption
            UpdateControl()
            Return m_ctlShown
        End Function

        Friend Sub UpdateControl()
            If m_ctlShown Is Nothing Then Exit Sub
            m_ctlShown.Visible = SharedProps.Visible
            m_ctlShown.Enabled = SharedProps.Enabled
            If m_ctlShown.Parent IsNot Nothing Then m_ctlShown.Parent.PerformLayout()
        End Sub

        Protected Overridable Function MakeControl() As Control
            Dim cmdButton As New Button
            SetImage(cmdButton)
            AddHandler cmdButton.Click, Sub() RaiseClick()
            Return cmdButton
        End Function

        Protected Sub SetImage(ByVal ctlButton As ButtonBase)

        ' Purpose : Shows the large image above the caption and sizes the button to hold both.

            Dim objAppearance As Appearance = SharedProps.AppearancesLarge.Appearance
            Dim sizText As Size = TextRenderer.MeasureText(SharedProps.Caption, ctlButton.Font)
            Dim sizImage As Size = Size.Empty
            If objAppearance IsNot Nothing AndAlso TypeOf objAppearance.Image Is Image Then
                ctlButton.Image = CType(objAppearance.Image, Image)
                sizImage = ctlButton.Image.Size
                ctlButton.TextImageRelation = TextImageRelation.ImageAboveText
                ctlButton.ImageAlign = ContentAlignment.TopCenter
                ctlButton.TextAlign = ContentAlignment.BottomCenter
            End If
            ctlButton.Size = New Size(Math.Max(sizText.Width, sizImage.Width) + 10, sizImage.Height + sizText.Height + 10)
        End Sub

        Protected Sub RaiseClick()
            If m_objManager IsNot Nothing Then m_objManager.RaiseToolClick(Me)
        End Sub
    End Class

    Public Class ButtonTool
        Inherits ToolBase
        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class StateButtonTool
        Inherits ToolBase
        Private m_boolChecked As Boolean

        ''' <summary>
        ''' optionSetKey is ignored in this stub, so state buttons given the same key can all be
        ''' checked at once. In Infragistics, an option set lets only one of its state buttons be
        ''' checked at a time.
        ''' </summary>
        Public Sub New(ByVal key As String, ByVal optionSetKey As String)
            MyBase.New(key)
        End Sub

        ' Setting Checked from code raises no event.
        Public Property Checked As Boolean
            Get
                Return m_boolChecked
            End Get
            Set(ByVal Value As Boolean)
                m_boolChecked = Value
                If m_ctlShown IsNot Nothing Then CType(m_ctlShown, CheckBox).Checked = Value
            End Set
        End Property

        ' A click flips Checked first, then raises ToolClick.
        Protected Overrides Function MakeControl() As Control
            Dim chkButton As New CheckBox With {.Appearance = System.Windows.Forms.Appearance.Button, .AutoCheck = False, .Checked = m_boolChecked}
            SetImage(chkButton)
            AddHandler chkButton.Click, AddressOf chkButton_Click
            Return chkButton
        End Function

        Private Sub chkButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            Checked = Not Checked
            RaiseClick()
        End Sub
    End Class

    Public Class LabelTool
        Inherits ToolBase
        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Protected Overrides Function MakeControl() As Control
            Dim lblLabel As New Label With {.AutoSize = True}
            AddHandler lblLabel.Click, Sub() RaiseClick()
            Return lblLabel
        End Function
    End Class

    Public Class TextBoxTool
        Inherits ToolBase
        Private m_strText As String = ""

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Public Property Text As String
            Get
                Return m_strText
            End Get
            Set(ByVal Value As String)
                m_strText = If(Value, "")
                If m_ctlShown IsNot Nothing Then m_ctlShown.Text = m_strText
            End Set
        End Property

        Protected Overrides Function MakeControl() As Control
            Dim txtBox As New TextBox With {.Width = 120, .Text = m_strText}
            AddHandler txtBox.TextChanged, Sub() m_strText = txtBox.Text
            AddHandler txtBox.KeyUp, AddressOf txtBox_KeyUp
            Return txtBox
        End Function

        Private Sub txtBox_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
            If m_objManager IsNot Nothing Then m_objManager.RaiseToolKeyUp(Me, e.KeyCode)
        End Sub
    End Class

    Public Class ComboBoxTool
        Inherits ToolBase
        Private WithEvents m_objValueList As ValueList
        Private m_boolFilling As Boolean

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        ' The list may be replaced at run time; the combo box then shows the new one.
        Public Property ValueList As ValueList
            Get
                Return m_objValueList
            End Get
            Set(ByVal Value As ValueList)
                m_objValueList = Value
                ShowList()
            End Set
        End Property

        Private Sub ShowList() Handles m_objValueList.Changed

        ' Purpose : Fills the combo box from the value list and shows its selected item.

            Dim cboBox As ComboBox = TryCast(m_ctlShown, ComboBox)
            If cboBox Is Nothing OrElse m_boolFilling Then Exit Sub
            m_boolFilling = True
            cboBox.Items.Clear()
            If m_objValueList IsNot Nothing Then
                For Each objItem As ValueListItem In m_objValueList.ValueListItems
                    cboBox.Items.Add(objItem.DisplayText)
                Next
                cboBox.SelectedIndex = m_objValueList.SelectedIndex
            End If
            m_boolFilling = False
        End Sub

        ' Choosing an item sets ValueList.SelectedItem, then raises ToolValueChanged.
        Protected Overrides Function MakeControl() As Control
            Dim cboBox As New ComboBox With {.Width = 100, .DropDownStyle = ComboBoxStyle.DropDownList}
            AddHandler cboBox.SelectedIndexChanged, AddressOf cboBox_SelectedIndexChanged
            m_ctlShown = cboBox
            ShowList()
            Return cboBox
        End Function

        Private Sub cboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_boolFilling OrElse m_objValueList Is Nothing Then Exit Sub
            m_boolFilling = True
            m_objValueList.SelectedIndex = CType(sender, ComboBox).SelectedIndex
            m_boolFilling = False
            If m_objManager IsNot Nothing Then m_objManager.RaiseToolValueChanged(Me)
        End Sub
    End Class

    Public Class ToolsCollection
        Inherits List(Of ToolBase)
        Friend m_objManager As UltraToolbarsManager

        Public Shadows Sub AddRange(ByVal tools() As ToolBase)
            MyBase.AddRange(tools)
            If m_objManager Is Nothing Then Exit Sub
            For Each objTool As ToolBase In tools
                objTool.m_objManager = m_objManager
            Next
            m_objManager.ShowToolbars()
        End Sub

        ' Finds a tool by key without regard to case; Nothing when there is none.
        Default Public Overloads ReadOnly Property Item(ByVal key As String) As ToolBase
            Get
                Return Find(Function(t) String.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class UltraToolbarsCollection
        Inherits List(Of UltraToolbar)
        Friend m_objManager As UltraToolbarsManager

        Public Shadows Sub AddRange(ByVal toolbars() As UltraToolbar)
            MyBase.AddRange(toolbars)
            m_objManager.ShowToolbars()
        End Sub

        ' Finds a toolbar by key without regard to case; Nothing when there is none.
        Default Public Overloads ReadOnly Property Item(ByVal key As String) As UltraToolbar
            Get
                Return Find(Function(t) String.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class UltraToolbar
        Public ReadOnly Property Key As String
        Public Property Text As String
        Public Property DockedPosition As DockedPosition = DockedPosition.Top
        ''' <summary>
        ''' DockedColumn and DockedRow are only stored. ShowToolbars places the tools of the
        ''' toolbars in list order, while Infragistics arranges docked toolbars by their row and
        ''' column.
        ''' </summary>
        Public Property DockedColumn As Integer
        Public Property DockedRow As Integer
        Public Property FloatingLocation As Point
        Public Property FloatingSize As Size
        Public ReadOnly Property Settings As New ToolbarSettings
        Public ReadOnly Property NonInheritedTools As New ToolsCollection

        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class UltraToolbarsManager
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Private m_boolInitializing As Boolean
        Friend m_colDockAreas As New List(Of UltraToolbarsDockArea)

        Public Event ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        Public Event ToolKeyUp(ByVal sender As Object, ByVal e As ToolKeyEventArgs)
        Public Event ToolValueChanged(ByVal sender As Object, ByVal e As ToolEventArgs)

        Public ReadOnly Property Tools As New ToolsCollection With {.m_objManager = Me}
        Public ReadOnly Property Toolbars As New UltraToolbarsCollection With {.m_objManager = Me}
        Public ReadOnly Property ToolbarSettings As New ToolbarSettings
        Public Property DockWithinContainer As Control
        Public Property DockWithinContainerBaseType As Type
        Public Property AlwaysShowMenusExpanded As DefaultableBoolean
        Public Property DesignerFlags As Integer
        ''' <summary>
        ''' ImageSizeLarge has no effect in this stub, because SetImage shows each large image at
        ''' its own size. Infragistics scales large images to this size.
        ''' </summary>
        Public Property ImageSizeLarge As Size
        Public Property ShowFullMenusDelay As Integer
        Public Property Office2007UICompatibility As Boolean
        Public Property ShowQuickCustomizeButton As Boolean
        Public Property Style As ToolbarStyle

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            m_boolInitializing = True
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            m_boolInitializing = False
            ShowToolbars()
        End Sub

        Friend Sub ShowToolbars()
            If m_boolInitializing Then Exit Sub
            For Each objArea As UltraToolbarsDockArea In m_colDockAreas
                objArea.ShowToolbars()
            Next
        End Sub

        Friend Sub RaiseToolClick(ByVal objTool As ToolBase)
            RaiseEvent ToolClick(Me, New ToolClickEventArgs With {.Tool = objTool})
        End Sub

        Friend Sub RaiseToolKeyUp(ByVal objTool As ToolBase, ByVal intKeyCode As Keys)
            RaiseEvent ToolKeyUp(Me, New ToolKeyEventArgs With {.Tool = objTool, .KeyCode = intKeyCode})
        End Sub

        Friend Sub RaiseToolValueChanged(ByVal objTool As ToolBase)
            RaiseEvent ToolValueChanged(Me, New ToolEventArgs With {.Tool = objTool})
        End Sub
    End Class

    Public Class UltraToolbarsDockArea
        Inherits Control

        Private m_objManager As UltraToolbarsManager
        Private m_intPosition As DockedPosition

        Public Property DockedPosition As DockedPosition
            Get
                Return m_intPosition
            End Get
            Set(ByVal Value As DockedPosition)
                m_intPosition = Value
                Dock = CType([Enum].Parse(GetType(DockStyle), Value.ToString), DockStyle)
            End Set
        End Property

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return m_objManager
            End Get
            Set(ByVal Value As UltraToolbarsManager)
                m_objManager = Value
                m_objManager.m_colDockAreas.Add(Me)
                m_objManager.ShowToolbars()
            End Set
        End Property

        Friend Sub ShowToolbars()

        ' Purpose : Shows one control per tool of each toolbar docked here, bound to the manager's
        '           root tool of the same key, so events report the tool the forms look up.

            Do While Controls.Count > 0
                Dim ctlOld As Control = Controls(0)
                Controls.RemoveAt(0)
                ctlOld.Dispose()
            Loop
            For Each objBar As UltraToolbar In m_objManager.Toolbars
                If objBar.DockedPosition <> m_intPosition Then Continue For
                For Each objInstance As ToolBase In objBar.NonInheritedTools
                    Dim ctlTool As Control = If(m_objManager.Tools(objInstance.Key), objInstance).ShowControl()
                    ctlTool.Margin = New Padding(If(objInstance.InstanceProps.IsFirstInGroup, 12, 2), 2, 0, 2)
                    Controls.Add(ctlTool)
                Next
            Next
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)

        ' Purpose : Lays the shown tools out in rows as wide as the area, each centred in its row,
        '           and sizes the area to hold them (a left or right area is as wide as its widest
        '           tool, so its tools stack).

            MyBase.OnLayout(levent)
            Dim intRow As Integer = 0, intWidest As Integer = 0, intX As Integer = 0, intY As Integer = 0
            Dim colShown As New List(Of Control)
            For Each ctlTool As Control In Controls
                If Not CType(ctlTool.Tag, ToolBase).SharedProps.Visible Then Continue For
                colShown.Add(ctlTool)
                intRow = Math.Max(intRow, ctlTool.Height + 4)
                intWidest = Math.Max(intWidest, ctlTool.Margin.Left + ctlTool.Width)
            Next
            If Dock = DockStyle.Left OrElse Dock = DockStyle.Right Then Width = intWidest
            For Each ctlTool As Control In colShown
                If intX > 0 AndAlso intX + ctlTool.Margin.Left + ctlTool.Width > Width Then
                    intX = 0
                    intY += intRow
                End If
                ctlTool.Location = New Point(intX + ctlTool.Margin.Left, intY + (intRow - ctlTool.Height) \ 2)
                intX = ctlTool.Right
            Next
            If Dock = DockStyle.Top OrElse Dock = DockStyle.Bottom Then Height = If(colShown.Count = 0, 0, intY + intRow)
        End Sub
    End Class

End Namespace
