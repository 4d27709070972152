' An example host: it loads the plug-in as a point-of-sale host does, keeps its settings in
' General.xml beside the program, and asks it for the weight of an item.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports IBSPI
Imports J2BasePI
Imports J2_GetWeight_POS_Net_PI

Module Program

    ''' <summary>
    ''' The path is built from the program's own folder, not the working directory, so the same
    ''' General.xml is used wherever the host is started from; File.ReadAllText in SettingsAction
    ''' throws if the file is absent.
    ''' </summary>
    Private ReadOnly sSettingsFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "General.xml")

    Function Main(args As String()) As Integer
        Dim oPI As New PI
        ' Both handlers are attached before PluginInitialized and any other call, because the
        ' plug-in loads and saves its settings by raising SettingsAction.
        AddHandler oPI.SettingsAction, AddressOf SettingsAction
        AddHandler oPI.PropertyGridSettings, AddressOf PropertyGridSettings
        Dim oPlugin As iIBSPI = oPI
        oPlugin.PluginInitialized()

        Console.WriteLine($"{oPlugin.Name} ({oPlugin.AboutFullName}) version {oPlugin.AboutVersion}, UID {oPlugin.UID}, Enabled {oPlugin.Enabled}, SortOrder {oPlugin.SortOrder}")

        ' Exactly one argument "--settings" opens the settings dialogue, and two arguments are a
        ' description and a unit price; anything else prints the usage and returns 1.
        If args.Length = 1 AndAlso args(0) = "--settings" Then
            oPI.EditSettings()
        ElseIf args.Length = 2 Then
            ' The price is parsed with the invariant culture, so "2.50" means 2.5 on any machine,
            ' and text that is not a number throws. The new Transaction2 has no LastItem, so the
            ' display shows the unit price again when the dialogue closes.
            Dim nWeight = oPI.GetWeight(args(0), Decimal.Parse(args(1), CultureInfo.InvariantCulture), New IBS_DAL.Transaction2, New ConsoleCustomerDisplay)
            Console.WriteLine(If(nWeight.HasValue, $"Weight: {nWeight}", "Cancelled"))
        Else
            Console.WriteLine("Usage: ExampleHost.exe ""item description"" unit-price | --settings")
            Return 1
        End If
        Return 0
    End Function

    Private Sub SettingsAction(sender As Object, e As PluginSettingsEventArgs)
        ' Load fills SettingValue from the file; every other action overwrites the file with the
        ' XML that the plug-in supplies.
        If e.SettingAction = PluginSettingsEventArgs.enumSettingAction.Load Then
            e.SettingValue = File.ReadAllText(sSettingsFile)
        Else
            File.WriteAllText(sSettingsFile, e.SettingValue)
        End If
    End Sub

    ''' <summary>
    ''' The settings object arrives as sender. e.Cancel is cleared only when the user presses OK,
    ''' and SettingsTests shows that the plug-in saves only in that case.
    ''' </summary>
    Private Sub PropertyGridSettings(sender As Object, e As CancelEventArgs)
        Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim oButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        ' In a right-to-left flow, the first control added sits rightmost, so Cancel ends up to
        ' the right of OK.
        oButtons.Controls.AddRange({btnCancel, btnOK})
        Using oForm As New Form With {.Text = "Settings", .AcceptButton = btnOK, .CancelButton = btnCancel}
            oForm.Controls.AddRange({New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = sender}, oButtons})
            If oForm.ShowDialog() = DialogResult.OK Then e.Cancel = False
        End Using
    End Sub

End Module
