' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not
' to be had here: the control arrays as 002's and 003's designers use them, and the twip
' conversions (a twip is 1/1440 inch, 15 twips a pixel at 96 dpi).
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        Private Const TwipsPerPixel As Double = 1440 / 96

        Public Function TwipsToPixelsX(ByVal x As Double) As Double
            Return x / TwipsPerPixel
        End Function

        Public Function TwipsToPixelsY(ByVal y As Double) As Double
            Return y / TwipsPerPixel
        End Function

        Public Function PixelsToTwipsX(ByVal x As Double) As Double
            Return x * TwipsPerPixel
        End Function

        Public Function PixelsToTwipsY(ByVal y As Double) As Double
            Return y * TwipsPerPixel
        End Function
    End Module

    ' Controls set in an array by index, as a designer's SetIndex calls place them.
    Public Class ControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly items As New Dictionary(Of Short, T)

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Overridable Sub SetIndex(ByVal o As T, ByVal index As Short)
            items(index) = o
        End Sub

        Public Function GetIndex(ByVal o As T) As Short
            For Each pair As KeyValuePair(Of Short, T) In items
                If pair.Value Is o Then Return pair.Key
            Next
            Return -1
        End Function

        Default Public ReadOnly Property Item(ByVal index As Short) As T
            Get
                Return items(index)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelArray
        Inherits ControlArray(Of Label)

        ' Raised when any label set in the array gets a mouse-down, with that label as sender.
        Public Event MouseDown As MouseEventHandler

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Overrides Sub SetIndex(ByVal o As Label, ByVal index As Short)
            MyBase.SetIndex(o, index)
            AddHandler o.MouseDown, Sub(sender As Object, e As MouseEventArgs) RaiseEvent MouseDown(sender, e)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits ControlArray(Of RadioButton)

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

End Namespace
