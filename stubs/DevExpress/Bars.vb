' Stand-in for the DevExpress bar manager written for this program: the status bar's items become buttons along the form's bottom.
Imports System.ComponentModel
Imports DevExpress.Utils.Menu

Namespace DevExpress.XtraBars
    Public Enum BarCanDockStyle
        Bottom
    End Enum

    Public Enum BarDockStyle
        Bottom
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As BarItem
    End Class

    Public Class BarItem
        Public Property Caption As String = ""
        Public Property Id As Integer
        Public Property Name As String
        Public Event ItemClick As EventHandler(Of ItemClickEventArgs)
        Public Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class LinkPersistInfo
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As BarItem
    End Class

    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
    End Class

    Public Class Bar
        Public Property BarName As String
        Public Property Text As String
        Public Property CanDockStyle As BarCanDockStyle
        Public Property DockStyle As BarDockStyle
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public ReadOnly Property OptionsBar As New BarOptions
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
    End Class

    Public Class BarDockControl
        Inherits Control
        Public Property Manager As BarManager
    End Class

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize, IDXMenuManager

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Form As Control
        Public Property StatusBar As Bar
        Public Property MaxItemId As Integer
        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Puts one button per status-bar link into the bottom dock control (or the form's bottom edge).</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If Form Is Nothing OrElse StatusBar Is Nothing Then Return
            Dim host As Control = DockControls.FirstOrDefault(Function(d) d.Dock = DockStyle.Bottom)
            Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .Height = 32}
            If host Is Nothing Then
                host = Form
                panel.Dock = DockStyle.Bottom
            Else
                host.Height = Math.Max(host.Height, 32)
            End If
            ' Only StatusBar's links become buttons, in link order. The other bars in Bars, and
            ' each bar's dock style, row and column, are not read. DevExpress draws every bar in
            ' Bars at its dock position.
            For Each link In StatusBar.LinksPersistInfo
                Dim item = link.Item
                Dim b As New Button With {.Text = item.Caption, .AutoSize = True}
                AddHandler b.Click, Sub() item.PerformClick()
                panel.Controls.Add(b)
            Next
            host.Controls.Add(panel)
        End Sub
    End Class
End Namespace
