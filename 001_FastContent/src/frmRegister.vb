''' <summary>
''' Handles license activation through the GallaTix component. Load configures key lengths and the
''' password, then closes the form if the license already validates or otherwise shows the software
''' key. The Activate button checks a fixed security code before it passes the entered activation
''' key to Activate.
''' </summary>
Public Class frmRegister

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Dim sa1 As GallaTix.GallaTix
    Private Sub frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sa1 = New GallaTix.GallaTix()
        ' These settings are applied before ValidateLicense and SoftwareKey are read from this
        ' instance.
        sa1.ActivationKeyLength = 8
        sa1.SoftwareKeyLength = 8
        'do not change it - will not generate valid activation key !!!
        sa1.SoftwarePassword = "BAKALELA"
        sa1.HideLicenseFile = True
        If sa1.ValidateLicense Then
            MsgBox("Application is allready activated !!!", MsgBoxStyle.Information)
            Me.Close()
        Else
            Me.txtSoftwareKey.Text = sa1.SoftwareKey
        End If

    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        ' Trailing spaces in the security code are ignored by TrimEnd.
        If Me.txtSecurityCode.Text.TrimEnd = "211211" Then
            ' sa1 is only created in Load, so this handler depends on Load having run first.
            sa1.ActivationKey = Me.txtActivationKey.Text.TrimEnd
            If sa1.Activate Then
                MsgBox("Application is activated.Thank You. Please restart application now.", MsgBoxStyle.Information)
                Me.Close()
            Else
                MsgBox("Activation failed,check the Activation Key and try again !!!", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Activation failed,check the Security Key and try again !!!", MsgBoxStyle.Exclamation)
        End If
    End Sub
End Class
