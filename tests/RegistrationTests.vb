Imports System.IO

''' <summary>
''' Activate, through the menu, against the stand-in license server, which refuses every key.
''' </summary>
Public Class RegistrationTests

    ''' <summary>
    ''' Shared so that it can also run through DoCallBack in another AppDomain. Each call starts a
    ''' fresh host, presets the existing key "KEY-1" and registration id "0", then appends "-2" in
    ''' the dialog, so the key sent is "KEY-1-2".
    ''' </summary>
    Private Shared Sub Activate()
        Host.Start()
        ThisAddIn.PGexiskey = "KEY-1"
        ThisAddIn.PGregistrationid = "0"
        Dim answer As String = Nothing
        Ui.Click("Activate", {}, Sub(f)
                                     Ui.Find(Of TextBox)(f, "TBkey").Text &= "-2"
                                     Ui.Press(f, "BTactivate")
                                     answer = Ui.Find(Of Label)(f, "LBanswer").Text
                                 End Sub)
        ' Lambda locals do not cross AppDomains, so the label text goes back through domain data,
        ' where the caller reads it with GetData.
        AppDomain.CurrentDomain.SetData("answer", answer)
    End Sub

    <Fact>
    Public Sub activate_shows_the_refusal_and_stores_nothing()
        Activate()
        Assert.Equal("Activation refused: the license key KEY-1-2 is not valid.", AppDomain.CurrentDomain.GetData("answer"))
        Assert.Null(Host.Setting("_seltevan1", True))
        Assert.Null(Host.Setting("_seltevan2", True))
        Assert.Equal("0", ThisAddIn.PGregistrationid)
    End Sub

    <Fact>
    Public Sub Activate_says_when_the_license_server_cannot_be_reached()
        ' Copies the running configuration with port 8733 swapped for port 1, so the new domain's
        ' license address points to a port where nothing answers.
        Dim config As String = Path.GetTempFileName()
        File.WriteAllText(config, File.ReadAllText(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile).Replace(":8733/", ":1/"))
        Dim setup As New AppDomainSetup()
        setup.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory
        setup.ConfigurationFile = config
        ' A new domain is needed because a configuration file is read per domain; its statics also
        ' start empty, so Activate loads the add-in again there.
        Dim domain As AppDomain = AppDomain.CreateDomain("no license server", Nothing, setup)
        domain.DoCallBack(AddressOf Activate)
        Assert.StartsWith("The license server could not be reached: ", CStr(domain.GetData("answer")))
        AppDomain.Unload(domain)
        ' The registry is shared by both domains, so the refused activation must leave no key
        ' values behind here either.
        Assert.Null(Host.Setting("_seltevan1", True))
    End Sub
End Class
