''' <summary>
''' The licence component as frmMain and frmRegister use it: hidden licence file, keys of 8.
''' </summary>
Public Class GallaTixTests
    Private Function NewLicence() As GallaTix.GallaTix
        Dim lic As New GallaTix.GallaTix
        lic.ActivationKeyLength = 8
        lic.SoftwareKeyLength = 8
        lic.SoftwarePassword = "BAKALELA"
        lic.HideLicenseFile = True
        Return lic
    End Function

    ' The hidden file is named after the product; under the test runner that is the component's.
    Private Function LicenceFile() As String
        Return System.Environment.SystemDirectory + "/" + GetType(GallaTix.GallaTix).Assembly.GetName().Name + ".licx"
    End Function

    <Fact>
    Public Sub FreshMachineRunsInDemoModeAndGetsItsLicenceFile()
        System.IO.File.Delete(LicenceFile())
        Assert.False(NewLicence().ValidateLicense())
        Assert.True(System.IO.File.Exists(LicenceFile()))
        ' A second start reads the file the first one wrote, with the same password.
        Dim lic As GallaTix.GallaTix = NewLicence()
        Assert.False(lic.ValidateLicense())
        Assert.Equal(1, lic.UsedTimes)
    End Sub

    ' A random key of digits uses every digit, and keys made one after another differ.
    <Fact>
    Public Sub RandomKeysUseEveryDigit()
        Dim generate As Reflection.MethodInfo = GetType(GallaTix.GallaTix).Assembly.GetType("GallaTix.PublicFunctions").GetMethod("GenerateRandomKey")
        Dim keys() As String = Enumerable.Range(1, 20).Select(Function(i) CStr(generate.Invoke(Nothing, New Object() {10}))).ToArray()
        Assert.Equal(10, String.Concat(keys).Distinct().Count())
        Assert.Equal(20, keys.Distinct().Count())
    End Sub

    <Fact>
    Public Sub WrongActivationKeyIsRefusedAndCleared()
        Dim lic As GallaTix.GallaTix = NewLicence()
        lic.ValidateLicense()
        lic.ActivationKey = "WRONGKEY"
        Assert.False(lic.Activate())
        Assert.Equal("", lic.ActivationKey)
        Assert.False(NewLicence().ValidateLicense())
    End Sub
End Class
