' Stand-in for the Microsoft.Web.WebView2 package's WinForms control. Its browser engine is a
' renderer that can't run under Mono, so this control renders nothing: it shows, as text, the
' address it was last sent to. Only the members that Form1 and its designer use are here.
Namespace Microsoft.Web.WebView2.WinForms
    Public Class WebView2
        Inherits Label
        Implements ISupportInitialize

        Private _source As Uri

        Public Property AllowExternalDrop As Boolean
        Public Property CreationProperties As Object
        Public Property ZoomFactor As Double
        Public Property CoreWebView2 As Core.CoreWebView2

        Public Property DefaultBackgroundColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public Property Source As Uri
            Get
                Return _source
            End Get
            Set(value As Uri)
                _source = value
                Text = value.ToString()
            End Set
        End Property

        Public Function EnsureCoreWebView2Async() As Task
            If CoreWebView2 Is Nothing Then CoreWebView2 = New Core.CoreWebView2()
            Return Task.CompletedTask
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace Microsoft.Web.WebView2.Core
    Public Class CoreWebView2
        Public ReadOnly Property Profile As New CoreWebView2Profile()
    End Class

    Public Class CoreWebView2Profile
        ' The stand-in keeps no cache, cookies or history, so there is nothing to clear.
        Public Function ClearBrowsingDataAsync() As Task
            Return Task.CompletedTask
        End Function
    End Class
End Namespace
