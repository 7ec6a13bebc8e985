' Stand-in for System.Windows.Forms.Integration.ElementHost (WindowsFormsIntegration) and the WPF types
' Form1 and Form2 name (PresentationFramework/WindowsBase). There is no WPF here: the host is a plain
' control and the hosted XAML content is not rebuilt; a loaded component is an empty UserControl.
Namespace Global.System.Windows.Forms.Integration
    Public Class ChildChangedEventArgs
        Inherits EventArgs
        Private ReadOnly _previous As Object
        Public Sub New(ByVal previousChild As Object)
            _previous = previousChild
        End Sub
        Public ReadOnly Property PreviousChild As Object
            Get
                Return _previous
            End Get
        End Property
    End Class

    Public Class ElementHost
        Inherits System.Windows.Forms.Control
        Private _child As Global.System.Windows.UIElement
        Public Event ChildChanged As EventHandler(Of ChildChangedEventArgs)

        Public Property Child As Global.System.Windows.UIElement
            Get
                Return _child
            End Get
            Set(ByVal value As Global.System.Windows.UIElement)
                If value Is _child Then Return
                Dim previous = _child
                _child = value
                RaiseEvent ChildChanged(Me, New ChildChangedEventArgs(previous))
            End Set
        End Property
    End Class
End Namespace

Namespace Global.System.Windows
    Public Enum Visibility
        Visible = 0
        Hidden = 1
        Collapsed = 2
    End Enum

    Public Class UIElement
        Public Property Visibility As Visibility
    End Class

    Public Class FrameworkElement
        Inherits UIElement

        ' Finds a named element of the loaded content; with no XAML rebuilt there is none.
        Public Function FindName(ByVal name As String) As Object
            Return Nothing
        End Function
    End Class

    Public Class Application
        ' The XAML resource is not compiled into this build: the component comes back empty.
        Public Shared Function LoadComponent(ByVal resourceLocator As Uri) As Object
            Return New Controls.UserControl()
        End Function
    End Class
End Namespace

Namespace Global.System.Windows.Controls
    Public Class UserControl
        Inherits Global.System.Windows.FrameworkElement
    End Class

    Public Class Button
        Inherits Global.System.Windows.FrameworkElement
    End Class

    Public Class Label
        Inherits Global.System.Windows.FrameworkElement
    End Class
End Namespace
