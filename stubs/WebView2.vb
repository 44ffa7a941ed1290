' Stand-in for the WebView2 browser control, built in where the OS is not Windows: the real one is a
' Windows renderer. It renders no page; it draws the address it was sent to as text.
Namespace Global.Microsoft.Web.WebView2.WinForms
    Public Class WebView2
        Inherits Control
        Implements ComponentModel.ISupportInitialize

        Private _source As Uri

        Public Property AllowExternalDrop As Boolean
        Public Property CreationProperties As Object
        Public Property DefaultBackgroundColor As Color
        Public Property ZoomFactor As Double
        Public Property CoreWebView2 As Core.CoreWebView2

        Public Property Source As Uri
            Get
                Return _source
            End Get
            Set(value As Uri)
                _source = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Ignores the environment and completes at once, whereas WebView2 first initializes a
        ''' browser in it.
        ''' </summary>
        Public Function EnsureCoreWebView2Async(environment As Core.CoreWebView2Environment) As Task
            If CoreWebView2 Is Nothing Then CoreWebView2 = New Core.CoreWebView2()
            Return Task.CompletedTask
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(DefaultBackgroundColor)
            If _source IsNot Nothing Then e.Graphics.DrawString(_source.ToString(), Font, Brushes.Black, ClientRectangle)
        End Sub

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace Global.Microsoft.Web.WebView2.Core
    Public Class CoreWebView2Environment
    End Class

    Public Class CoreWebView2
        Public ReadOnly Property Profile As New CoreWebView2Profile()
    End Class

    Public Class CoreWebView2Profile
        ''' <summary>
        ''' Clears nothing, unlike WebView2, which deletes the profile's browsing data.
        ''' </summary>
        Public Function ClearBrowsingDataAsync() As Task
            Return Task.CompletedTask
        End Function
    End Class
End Namespace
