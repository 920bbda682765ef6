' A small stand-in for Infragistics' shared WinForms types (Appearance, FontData, ValueList and the
' enums the forms name), written from this project's callers and built on WinForms.

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum VAlign
        Top
        Middle
        Bottom
    End Enum

    Public Enum GradientStyle
        None
        Vertical
    End Enum

    Public Class FontData
        Public Property Name As String
        Public Property SizeInPoints As Single
        Public Property BoldAsString As String

        Friend Function ToFont(ByVal objBase As Font) As Font

        ' Purpose : Makes the font these settings describe, taking what is not set from objBase.

            Dim intStyle As FontStyle = objBase.Style
            ' Only "True" is acted on here, so "False" leaves a bold base font bold. In
            ' Infragistics, an explicit false makes the text not bold.
            If String.Equals(BoldAsString, "True", StringComparison.OrdinalIgnoreCase) Then intStyle = intStyle Or FontStyle.Bold
            Return New Font(If(String.IsNullOrEmpty(Name), objBase.Name, Name), If(SizeInPoints > 0, SizeInPoints, objBase.SizeInPoints), intStyle)
        End Function
    End Class

    Public Class Appearance
        Public Property Image As Object
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property TextVAlign As VAlign
        Public ReadOnly Property FontData As New FontData
    End Class

    Public Class ValueListItem
        Public Property DataValue As Object
        Public Property DisplayText As String
    End Class

    Public Class ValueListItemsCollection
        Inherits List(Of ValueListItem)
        Friend m_objOwner As ValueList

        Public Shadows Function Add(ByVal dataValue As Object, ByVal displayText As String) As ValueListItem
            Dim objItem As New ValueListItem With {.DataValue = dataValue, .DisplayText = displayText}
            MyBase.Add(objItem)
            m_objOwner.NotifyChanged()
            Return objItem
        End Function
    End Class

    Public Class ValueList
        Private m_intSelectedIndex As Integer = -1

        ' Raised when the items or the selection change, so a combo box showing the list follows.
        Friend Event Changed()

        Public ReadOnly Property ValueListItems As New ValueListItemsCollection With {.m_objOwner = Me}

        Public Sub New()
        End Sub

        Public Sub New(ByVal intKey As Integer)
        End Sub

        Friend Sub NotifyChanged()
            RaiseEvent Changed()
        End Sub

        Public Property SelectedIndex As Integer
            Get
                Return m_intSelectedIndex
            End Get
            Set(ByVal Value As Integer)
                m_intSelectedIndex = If(Value >= 0 AndAlso Value < ValueListItems.Count, Value, -1)
                RaiseEvent Changed()
            End Set
        End Property

        Public Property SelectedItem As ValueListItem
            Get
                Return If(m_intSelectedIndex < 0, Nothing, ValueListItems(m_intSelectedIndex))
            End Get
            Set(ByVal Value As ValueListItem)
                SelectedIndex = ValueListItems.IndexOf(Value)
            End Set
        End Property
    End Class

End Namespace
