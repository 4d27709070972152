Imports IBSPI
Imports J2_GetWeight_POS_Net_PI

Public Class SettingsTests

    <Fact>
    Public Sub EditSettingsSavesOnlyWhenTheGridClearsCancel()
        ' The handler captures bAccept, so the second EditSettings call can accept where the first
        ' did not.
        Dim oHost As New TestHost, bAccept As Boolean
        Assert.True(oHost.Plugin.Enabled)
        ' The default TestHost XML sets only Enabled, so SortOrder reads 0.
        Assert.Equal(0, oHost.Plugin.SortOrder)
        AddHandler oHost.Plugin.PropertyGridSettings, Sub(s, e)
                                                          CType(s, clsPluginSettings).SortOrder = 5
                                                          If bAccept Then e.Cancel = False
                                                      End Sub
        ' Here the handler leaves Cancel as it came, so nothing is saved. Once it clears Cancel,
        ' the settings are saved once and keep a SortOrder of 5.
        oHost.Plugin.EditSettings()
        Assert.Equal(0, oHost.Saves)
        bAccept = True
        oHost.Plugin.EditSettings()
        Assert.Equal(1, oHost.Saves)
        Assert.Equal(5, oHost.Plugin.SortOrder)
    End Sub

    <Fact>
    Public Sub SettingsThrowWhenTheHostGivesOrKeepsNoValue()
        ' TestHost(False) attaches no SettingsAction handler, so the first read of settings throws
        ' with a message that names SettingsAction.
        Assert.Contains("SettingsAction", Assert.Throws(Of Exception)(Function() New TestHost(False).Plugin.Enabled).Message)
        Assert.Throws(Of Exception)(Function() New TestHost With {.Settings = Nothing}.Plugin.SortOrder)

        Dim oHost As New TestHost
        Assert.True(oHost.Plugin.Enabled)
        ' This handler runs after TestHost's own and blanks the value, so the plug-in gets no XML
        ' back when saving.
        AddHandler oHost.Plugin.SettingsAction, Sub(s, e) e.SettingValue = Nothing
        Assert.Throws(Of Exception)(Sub() oHost.Plugin.SaveSettings())
    End Sub

    <Fact>
    Public Sub ChangingTheTaxSystemSavesAtOnceButLoadingDoesNot()
        Dim oHost As New TestHost
        ' Loading sets TaxSystem while _Deserializing is set, so it saves nothing. The later
        ' change to "GST" saves once, and the new value is in the stored XML.
        Dim oSettings = clsPluginSettings.DeserializeFromXML("<clsPluginSettings><TaxSystem>VAT</TaxSystem></clsPluginSettings>")
        Assert.Equal(0, oHost.Saves)
        oSettings.TaxSystem = "GST"
        Assert.Equal(1, oHost.Saves)
        Assert.Contains("<TaxSystem>GST</TaxSystem>", oHost.Settings)
    End Sub

    <Fact>
    Public Sub IdentityComesFromThePluginAndItsAssembly()
        Dim oPlugin As iIBSPI = New PI, oAssembly = GetType(PI).Assembly
        ' UID is a fixed Guid, while AboutVersion and DLLFile come from the assembly that holds
        ' PI.
        Assert.Equal(Guid.Parse("30aae4c1-ca60-4edf-afbc-5cda360b3fc7"), oPlugin.UID)
        Assert.True(oPlugin.Logo.Width > 0)
        Assert.Equal(oAssembly.GetName.Version, oPlugin.AboutVersion)
        Assert.Equal(oAssembly.Location, oPlugin.DLLFile)
    End Sub

End Class
