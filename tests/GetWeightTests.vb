Imports System.IO
Imports J2_GetWeight_POS_Net_PI
Imports Microsoft.PointOfService

Public Class GetWeightTests

    ''' <summary>
    ''' Looks up the dialogue's weight box by its control name; Find fails unless exactly one
    ''' control has that name.
    ''' </summary>
    Private Shared Function Weight(oForm As frmGetWeight) As TextBox
        Return TestHost.Find(Of TextBox)(oForm, "txtWeight")
    End Function

    <Fact>
    Public Sub ReturnsTheTypedWeightWhenAcceptedAndNothingWhenCancelled()
        Dim oHost As New TestHost
        Assert.Equal(Of Decimal?)(1.5D, oHost.GetWeight(Sub(f)
                                               ' OK on a weight that is not a number leaves the dialogue open.
                                               Weight(f).Text = ""
                                               TestHost.Find(Of Button)(f, "btnDone").PerformClick()
                                               Assert.Equal(DialogResult.None, f.DialogResult)
                                               Weight(f).Text = "1.5"
                                               TestHost.Find(Of Button)(f, "btnDone").PerformClick()
                                           End Sub))
        ' Cancel closes the dialogue without a weight, so GetWeight gives Nothing.
        Assert.Null(oHost.GetWeight(Sub(f) TestHost.Find(Of Button)(f, "btnCancel").PerformClick()))
    End Sub

    <Fact>
    Public Sub TotalIsWeightTimesPriceAndZeroForText()
        ' At the default price of 2.5, a weight of 1.5 gives 1.5 × 2.5 = 3.75, and text that is
        ' not a number gives 0. Each total is read straight after Text is set, so the total must
        ' follow the text change at once.
        Dim nTotals As New List(Of Decimal)
        Call New TestHost().GetWeight(Sub(f)
                                     Weight(f).Text = "1.5"
                                     nTotals.Add(CDec(f.TotValue))
                                     Weight(f).Text = "abc"
                                     nTotals.Add(CDec(f.TotValue))
                                     f.Close()
                                 End Sub)
        Assert.Equal({3.75D, 0D}, nTotals)
    End Sub

    <Fact>
    Public Sub DescriptionPriceAndTotalHiddenOnlyWithoutPriceAndDescription()
        ' The dialogue starts with an empty description and a price of 0, so the total is hidden.
        ' A price of 2 shows the price box, and a description alone, with the price back at 0,
        ' shows the description box.
        Dim bShown As New List(Of Boolean)
        Call New TestHost().GetWeight(Sub(f)
                                     bShown.Add(TestHost.Find(Of Control)(f, "txtTotValue").Visible)
                                     f.UnitPrice = 2D
                                     bShown.Add(TestHost.Find(Of Control)(f, "txtUnitPrice").Visible)
                                     f.UnitPrice = 0D
                                     f.ItemDesc = "Bananas"
                                     bShown.Add(TestHost.Find(Of Control)(f, "txtItemDescription").Visible)
                                     f.Close()
                                 End Sub, "", 0D)
        Assert.Equal({False, True, True}, bShown)
    End Sub

    <Fact>
    Public Sub OpensTheSavedScaleAndReleasesItOnClose()
        ' PosExplorer lists one scale for each name in POS_SCALES, so the dialogue offers "Scale
        ' A" and "Scale B".
        Environment.SetEnvironmentVariable("POS_SCALES", "Scale A;Scale B")
        Try
            ' The saved name differs from the listed one only in case. The combo still picks
            ' "Scale B", and on close the settings are saved with the listed spelling.
            Dim oHost As New TestHost With {.Settings = "<clsPluginSettings><DeviceName>scale b</DeviceName></clsPluginSettings>"}
            Dim oScale As Scale = Nothing
            oHost.GetWeight(Sub(f)
                                Assert.Equal("Scale B", TestHost.Find(Of ComboBox)(f, "cmbDevices").Text)
                                ' _POSDevice is private, so reflection reads it to check that the
                                ' scale is open, claimed and enabled while the dialogue shows.
                                oScale = GetType(frmGetWeight).GetField("_POSDevice", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)
                                Assert.True(oScale.IsOpen And oScale.Claimed And oScale.DeviceEnabled)
                                f.Close()
                            End Sub)
            Assert.Contains("<DeviceName>Scale B</DeviceName>", oHost.Settings)
            ' Closing the dialogue must disable, release and close the device.
            Assert.False(oScale.IsOpen Or oScale.Claimed Or oScale.DeviceEnabled)

            ' A saved scale that is no longer listed falls back to the first.
            oHost = New TestHost With {.Settings = "<clsPluginSettings><DeviceName>Scale C</DeviceName></clsPluginSettings>"}
            oHost.GetWeight(Sub(f)
                                Assert.Equal("Scale A", TestHost.Find(Of ComboBox)(f, "cmbDevices").Text)
                                f.Close()
                            End Sub)
        Finally
            ' The variable is cleared in Finally so that later tests see no scales even after a
            ' failed assertion.
            Environment.SetEnvironmentVariable("POS_SCALES", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub QueryKeyReadsTheScaleOnlyWithoutGetWeightAF()
        ' Without SCALE_WEIGHT, ScaleSO returns Nothing, so clsPluginSettings.GetWeight returns
        ' False and the text keeps its starting "0.000".
        Dim bOpen As Boolean
        Call New TestHost().GetWeight(Sub(f)
                                          ' The scale gives none: the dialogue stays open with the weight as it was.
                                          TestHost.RaiseKey(Weight(f), "OnKeyPress", New KeyPressEventArgs("?"c))
                                          bOpen = f.Visible And Weight(f).Text = "0.000"
                                          f.Close()
                                      End Sub)
        Assert.True(bOpen)

        Environment.SetEnvironmentVariable("SCALE_WEIGHT", "0.750")
        Try
            ' RaiseKey calls the protected OnKeyPress, which raises KeyPress as typing does. With
            ' 0.750 on the scale, "?" fills the weight and clicks btnDone, so GetWeight returns
            ' 0.75 without oAct closing the form.
            Assert.Equal(Of Decimal?)(0.75D, New TestHost().GetWeight(Sub(f) TestHost.RaiseKey(Weight(f), "OnKeyPress", New KeyPressEventArgs("?"c))))

            ' A non-empty GetWeightAF stops "?" from reading the scale. The key is still marked
            ' Handled, so it never reaches the text box.
            Dim oHost As New TestHost With {.Settings = "<clsPluginSettings><GetWeightAF>F5</GetWeightAF></clsPluginSettings>"}
            Dim e As New KeyPressEventArgs("?"c)
            Assert.Null(oHost.GetWeight(Sub(f)
                                            TestHost.RaiseKey(Weight(f), "OnKeyPress", e)
                                            Assert.Equal("0.000", Weight(f).Text)
                                            f.Close()
                                        End Sub))
            Assert.True(e.Handled)
        Finally
            Environment.SetEnvironmentVariable("SCALE_WEIGHT", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub EnterAcceptsTheDialogue()
        Assert.Equal(Of Decimal?)(2D, New TestHost().GetWeight(Sub(f)
                                                      Weight(f).Text = "2"
                                                      ' Enter on KeyUp sets DialogResult to OK and closes
                                                      ' the form, and the typed "2" is converted to 2.
                                                      TestHost.RaiseKey(Weight(f), "OnKeyUp", New KeyEventArgs(Keys.Enter))
                                                  End Sub))
    End Sub

    <Fact>
    Public Sub CustomerDisplayFollowsTheDialogue()
        ' ConsoleCustomerDisplay writes every display call to the console, so the output is
        ' captured here and the console writer is restored in Finally.
        Dim oOut As New StringWriter, oConsole = Console.Out
        ' The last item is 2 at 1.5, so the closing line shows "2 x", the price and a total of 3
        ' padded to 15 characters.
        Dim oTransaction As New IBS_DAL.Transaction2 With {.LastItem = New IBS_DAL.TransactionItem With {.ItemQty = 2D, .UnitPrice = 1.5D}}
        Console.SetOut(oOut)
        Try
            Call New TestHost().GetWeight(Sub(f)
                                         Assert.Contains($"Display line 1: [{"Bananas",-20}]", oOut.ToString)
                                         Assert.Contains($"Display line 2: [{"2.5",20}]", oOut.ToString)
                                         ' The output is cleared so that the next assertion sees
                                         ' only what the weight change writes.
                                         oOut.GetStringBuilder.Clear()
                                         Weight(f).Text = "1"
                                         ' Changing the weight raises txtQuantityChanged, with
                                         ' data that carries the item description and unit price.
                                         Assert.Equal("Display event txtQuantityChanged: Bananas @ 2.5", oOut.ToString.Trim)
                                         f.Close()
                                     End Sub, oTransaction:=oTransaction, oDisplay:=New IBSPI.ConsoleCustomerDisplay)
        Finally
            Console.SetOut(oConsole)
        End Try
        Assert.Contains("Display event ReturnToWelcome", oOut.ToString)
        ' FormatCurrency uses the current culture, so the expected text is built with the same
        ' call.
        Assert.Contains($"2 x {FormatCurrency(1.5D)}{FormatCurrency(3D).PadLeft(15)}]", oOut.ToString)
    End Sub

End Class
