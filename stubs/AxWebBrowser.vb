' Stand-in for Internet Explorer's ActiveX web browser control (AxSHDocVw.AxWebBrowser), a
' Windows renderer that is not rebuilt here. It takes what the designer code sets and shows the
' text of the file or web page that Navigate loads.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace AxSHDocVw
    Public Class AxWebBrowser
        Inherits TextBox
        Implements ISupportInitialize

        Public Sub New()
            Me.Multiline = True
            Me.ReadOnly = True
            Me.ScrollBars = ScrollBars.Both
        End Sub

        Private mContainingControl As ContainerControl
        Public Property ContainingControl() As ContainerControl
            Get
                Return mContainingControl
            End Get
            Set(ByVal Value As ContainerControl)
                mContainingControl = Value
            End Set
        End Property

        Private mOcxState As AxHost.State
        Public Property OcxState() As AxHost.State
            Get
                Return mOcxState
            End Get
            Set(ByVal Value As AxHost.State)
                mOcxState = Value
            End Set
        End Property

        ''' <summary>Loads a local file or a web address (through the default proxy) and shows its text.</summary>
        Public Sub Navigate(ByVal URL As String)
            If System.IO.File.Exists(URL) Then
                Me.Text = System.IO.File.ReadAllText(URL)
            Else
                Dim client As New System.Net.WebClient
                Me.Text = client.DownloadString(URL)
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
