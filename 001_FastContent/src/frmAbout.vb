' Shows an About dialog with the product name, version and a support contact. On load it builds
' homepage and forum links that carry a referral code. The code depends on LicOk, so LicOk must be
' set before the form loads. The buttons and picture boxes open those links, or purchase pages,
' through Process.Start.
Imports Microsoft.Win32
''' <summary>
''' Zusammenfassung für About.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Read only in Load, where it picks the "app" or "demo" referral prefix.
    ''' </summary>
    Private mLicOk As Boolean
    Private HomePageUrl As String
    Private SupportForumUrl As String
    Private HomePageVisited As Boolean = False
    Public Sub New()
        '
        ' Erforderlich für die Windows Form-Designerunterstützung.
        InitializeComponent()

    End Sub

    Public Property LicOk() As Boolean
        Get
            Return mLicOk
        End Get
        Set(ByVal Value As Boolean)
            mLicOk = Value
        End Set
    End Property


    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Label1.Text = "Application: " & Application.ProductName & " " & "Version: " & Application.ProductVersion & vbCrLf & "If you need any assistance email me at support@softvendor.example"
        Dim RefCode As String
        If mLicOk = True Then
            RefCode = "app" + Application.ProductVersion.Replace(".", "")
        Else
            RefCode = "demo" + Application.ProductVersion.Replace(".", "")
        End If
        HomePageUrl = "http://www.softvendor.example/index.htm?ref=" & RefCode
        SupportForumUrl = "http://www.softvendor.example/forum?ref=" & RefCode
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' On a form shown with ShowDialog, this closes the form and returns OK to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        HomePageVisited = True
        ' Process.Start opens the URL through the shell, normally in the default browser.
        System.Diagnostics.Process.Start(HomePageUrl)
    End Sub

    ' Visit Forum
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        System.Diagnostics.Process.Start(SupportForumUrl)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BuyPayDotCom()
    End Sub

    ''' <summary>
    ''' Unlike BuySwReg, this does not set HomePageVisited.
    ''' </summary>
    Private Sub BuyPayDotCom()
        Dim url As String = "http://www.softvendor.example/index.php#stormpay"
        System.Diagnostics.Process.Start(url)
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        BuySwReg()
    End Sub


    Private Sub BuySwReg()
        Dim url As String = "http://www.softvendor.example/index.php#swreg"
        ' This marks the homepage as visited, as Button2 does.
        HomePageVisited = True
        System.Diagnostics.Process.Start(url)
    End Sub

    Private Sub btnPDCBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BuyPayDotCom()
    End Sub

    Private Sub btnSwRegBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwRegBuyNow.Click
        BuySwReg()
    End Sub
End Class
