''' <summary>
''' The project's own pieces of the licence check that the refusing stand-in never reaches:
''' the encrypted mark and the registry access it is kept in.
''' </summary>
Public Class LicenceTests

    <Fact>
    Public Sub TheMarkIsKeptEncryptedInTheRegistryAndReadBack()
        Dim secure As New Simple3Des("YOUR_PASSWORD_HERE")
        Dim text As String = secure.EncryptData("HorikomiYes")
        Assert.NotEqual("HorikomiYes", text)
        Assert.Equal("HorikomiYes", secure.DecryptData(text))

        Dim root = ModRegistry.GetKey(1)
        Dim key = ModRegistry.CreateSKey(ModRegistry.CreateSKey(root, "Software"), "HorikomiTest")
        Try
            Assert.True(ModRegistry.SetRegistry(key, "Hori", text))
            Dim again = ModRegistry.OpenSKey(root, "Software\HorikomiTest")
            Assert.Equal("HorikomiYes", secure.DecryptData(CStr(ModRegistry.GetRegistry(again, "Hori"))))
            Assert.Null(ModRegistry.GetRegistry(again, "Missing"))
            Assert.Null(ModRegistry.OpenSKey(root, "Software\HorikomiMissing"))
        Finally
            root.DeleteSubKeyTree("Software\HorikomiTest")
        End Try
    End Sub

End Class
