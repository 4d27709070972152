Imports System.ComponentModel
Imports System.Timers
Imports IBSPI
Imports IBS_DAL
Imports J2
Imports J2.J2Dialogue.modDialogues
Imports Microsoft.PointOfService

Public Class frmGetWeight
    Implements iCDWeightDisplay

    'Process flow
    'Is Plugin
    'Set properties ItemDesc, UnitPrice
    'Do modal dialogue
    'If dialogue result = ok then  ReadWeight value from txtWeight.Text

    'Forms Properties and Methods
    Public Property oPI As PI = Nothing
    Public Property oTransaction As Transaction2 = Nothing
    Public Property ItemDesc As String Implements iCDWeightDisplay.ItemDesc
        Get
            Return txtItemDescription.Text
        End Get
        Set
            txtItemDescription.Text = Value
            SetTextVisibility()
        End Set
    End Property
    Public Property UnitPrice As Decimal
        Get
            ' The text is converted to Decimal, so non-numeric text throws here.
            Return txtUnitPrice.Text
        End Get
        Set
            txtUnitPrice.Text = Value
            SetTextVisibility()
        End Set
    End Property
    Public ReadOnly Property Weight As String
        Get
            Return txtWeight.Text
        End Get
    End Property
    Public ReadOnly Property TotValue As String
        Get
            Return txtTotValue.Text
        End Get
    End Property
#Disable Warning BC40004 ' Property 'UnitPrice' conflicts with ReadOnly property 'UnitPrice' in 'iCDWeightDisplay' and should be marked 'ReadOnly' or 'WriteOnly'.
    Public Property oCDPlugin As iCustomerDisplay = Nothing

#Disable Warning BC40003 ' Property 'ItemDesc' shadows an overloadable member defined in the base class 'iCDWeightDisplay'. Use the 'Shadows' keyword to hide the base class member.
#Disable Warning BC40003 ' Property 'UnitPrice' shadows an overloadable member defined in the base class 'iCDWeightDisplay'. Use the 'Shadows' keyword to hide the base class member.
    ''' <summary>
    ''' Implements the interface's read-only UnitPrice as text. The public Decimal UnitPrice is a
    ''' separate member.
    ''' </summary>
    Private ReadOnly Property UnitPriceText As String Implements iCDWeightDisplay.UnitPrice
        Get
            Return txtUnitPrice.Text
        End Get
    End Property
#Enable Warning BC40003 ' Property 'UnitPrice' shadows an overloadable member defined in the base class 'iCDWeightDisplay'. Use the 'Shadows' keyword to hide the base class member.
#Enable Warning BC40003 ' Property 'ItemDesc' shadows an overloadable member defined in the base class 'iCDWeightDisplay'. Use the 'Shadows' keyword to hide the base class member.
#Enable Warning BC40004 ' Property 'UnitPrice' conflicts with ReadOnly property 'UnitPrice' in 'iCDWeightDisplay' and should be marked 'ReadOnly' or 'WriteOnly'.

    Private Sub SetTextVisibility()
        ' Price and description are hidden only when the price is zero and the description is
        ' empty.
        Dim bVisible As Boolean = UnitPrice <> 0 Or ItemDesc <> ""
        txtItemDescription.Visible = bVisible
        lblKgAt.Visible = bVisible
        txtUnitPrice.Visible = bVisible
        lblEqual.Visible = bVisible
        txtTotValue.Visible = bVisible
    End Sub

    Private Sub txtWeight_TextChanged(sender As Object, e As EventArgs) Handles txtWeight.TextChanged
        Dim nWeight As Decimal = 0.0
        If Not Decimal.TryParse(txtWeight.Text, nWeight) Then
            ' Assigning Nothing to a Decimal gives 0, so unparsable text yields a total of 0.
            nWeight = Nothing
        End If
        Dim nUnitPrice As Decimal = 0.0
        If Not Decimal.TryParse(txtUnitPrice.Text, nUnitPrice) Then
            nUnitPrice = Nothing
        End If

        ' For example, 1.5 kg at 2 gives 3.0.
        txtTotValue.Text = nUnitPrice * nWeight

        If Not oCDPlugin Is Nothing Then
            ' The display reads ItemDesc and UnitPrice through this form as iCDWeightDisplay.
            oCDPlugin.DisplayPOSEvent(enumCDMessageType.txtQuantityChanged, Me)
        End If
    End Sub

    'Form Load Procedures
    Private Sub frmGetWeight_Load(sender As Object, e As EventArgs) Handles Me.Load
        Trace.WriteLine("Loading form ...", "GetWeight")

        SetTextVisibility()

        InitDevices()

        If Not oCDPlugin Is Nothing Then
            oCDPlugin.DisplayPOSEvent(enumCDMessageType.txtQuantityChanged, Me)
        End If
    End Sub

    'POS Device Serial Control
    Private ReadOnly _POSExplorer As New PosExplorer()
    Private _POSDevice As Scale = Nothing
    Private WithEvents _tmrReadWeight As New Timers.Timer(200)

    Private Sub InitDevices()
        Trace.WriteLine("Init Devices ...", "GetWeight")
        ' Devices are listed only while the combo is empty, so later calls do nothing.
        If cmbDevices.Items.Count = 0 Then
            ' The handler is detached so that binding and the first selection do not fire
            ' InitDevice. It is reattached once selection is set, and InitDevice runs once
            ' directly.
            RemoveHandler cmbDevices.SelectedIndexChanged, AddressOf InitDevice

            Dim scaleDevices = _POSExplorer.GetDevices(DeviceCompatibilities.OposAndCompatibilityLevel1).Cast(Of DeviceInfo) _
                                                                                  .Where(Function(o) o.Type.Equals("Scale", StringComparison.InvariantCultureIgnoreCase)) _
                                                                                  .Select(Function(o) New KeyValuePair(Of String, DeviceInfo)(o.Description, o)) _
                                                                                  .ToList

            Dim selectedScaleDevice As New KeyValuePair(Of String, DeviceInfo)?
            ' The saved name is matched case-insensitively. Two scales with the same description
            ' make SingleOrDefault throw.
            If Not oPI.oSettings.DeviceName.IsNullOrEmpty Then selectedScaleDevice = (From od In scaleDevices Where od.Key.Equals(oPI.oSettings.DeviceName, StringComparison.InvariantCultureIgnoreCase) _
                                                                                    Select New KeyValuePair(Of String, DeviceInfo)?(od)).SingleOrDefault
            cmbDevices.Invoke(
                Sub()
                    cmbDevices.DataSource = New BindingSource(scaleDevices, Nothing)
                    cmbDevices.ValueMember = "Value"
                    cmbDevices.DisplayMember = "Key"
                    If selectedScaleDevice.HasValue Then
                        cmbDevices.SelectedItem = selectedScaleDevice
                    ElseIf cmbDevices.Items.Count > 0 Then
                        cmbDevices.SelectedIndex = 0
                    End If
                    Trace.WriteLine($"Loaded {cmbDevices.Items.Count} OPOS devices.", "GetWeight")
                    Trace.WriteLine($"Selected {cmbDevices.Text}", "GetWeight")

                    AddHandler cmbDevices.SelectedIndexChanged, AddressOf InitDevice
                    InitDevice()
                End Sub
            )
        End If
    End Sub
    Private Sub InitDevice()
        Trace.WriteLine("Closing any open device ...", "GetWeight")
        CloseDevice()
        Trace.WriteLine("Initialising device ...", "GetWeight")
        If Not cmbDevices.SelectedItem Is Nothing Then
            Try
                pbRefresh.BarColour = myProgressBar.enumProgressBarColour.Yellow
                Dim deviceInfo As DeviceInfo = CType(cmbDevices.SelectedItem, KeyValuePair(Of String, DeviceInfo)).Value
                Trace.WriteLine($"Creating, Opening, Claiming & Enabeling device '{deviceInfo.ServiceObjectName}' ...", "GetWeight")

                Dim oBase As PosCommon = _POSExplorer.CreateInstance(deviceInfo)
#Disable Warning BC42016 ' Implicit conversion from 'PosCommon' to 'Scale'. Add a cast to 'Scale'.
                _POSDevice = _POSExplorer.CreateInstance(deviceInfo)
#Enable Warning BC42016 ' Implicit conversion from 'PosCommon' to 'Scale'. Add a cast to 'Scale'.
                _POSDevice.Open
                ' Waits up to 1000 ms for exclusive access and throws if it cannot claim the
                ' device.
                _POSDevice.Claim(1000)
                _POSDevice.DeviceEnabled = True


                Trace.WriteLine("Starting reading values ...", "GetWeight")
                InitReading()

                ' The choice is saved only after open, claim and enable all succeed, so a failing
                ' device is not remembered.
                oPI.oSettings.DeviceName = CType(cmbDevices.SelectedItem, KeyValuePair(Of String, DeviceInfo)).Key
                oPI.SaveSettings()

                pbRefresh.BarColour = myProgressBar.enumProgressBarColour.Green

                Trace.WriteLine("Done.", "GetWeight")
            Catch ex As Exception
                Trace.WriteLine(ex.GetFullErrorMessage(True), "GetWeight")
                ' Only COM errors are shown to the cashier. Other errors are only traced.
                If TypeOf ex Is Runtime.InteropServices.COMException Then
                    ErrorMsg(ex.GetFullErrorMessage(True), "", Nothing, DialogueIcon.Error)
                End If
                pbRefresh.BarColour = myProgressBar.enumProgressBarColour.Red
                CloseDevice()
            End Try
        Else
            Trace.WriteLine("No device selected!!", "GetWeight")
        End If
    End Sub
    Private Sub CloseDevice()
        If _POSDevice Is Nothing Then Return
        If _POSDevice.DeviceEnabled Then _POSDevice.DeviceEnabled = False
        If _POSDevice.Claimed Then _POSDevice.Release()
        _POSDevice.Close()
        _POSDevice = Nothing
    End Sub
    Private Sub InitReading()
        ' The timer is created with 200 ms but polls once a second from here on.
        _tmrReadWeight.Interval = 1000

        pbRefresh.MarqueeAnimationSpeed = 20
        pbRefresh.Step = 1
        pbRefresh.Style = ProgressBarStyle.Continuous
        pbRefresh.Minimum = 0
        ' With a maximum of 1 the bar is either empty (reading) or full (idle).
        pbRefresh.Maximum = 1
        Me.pbRefresh.Value = Me.pbRefresh.Maximum

        _tmrReadWeight.Start()
    End Sub
    Private Sub tmrReadWeight_Elapsed() Handles _tmrReadWeight.Elapsed
        Try
            ' Timers.Timer raises Elapsed on a thread-pool thread, so the timer is stopped while a
            ' read runs and restarted in Finally. This stops reads from overlapping.
            _tmrReadWeight.Stop()
            Trace.WriteLine("Data received ...", "GetWeight")
            ' Invoke needs a window handle. Without this check, a tick before the handle exists or
            ' after it is gone throws.
            If Me.IsHandleCreated Then
                pbRefresh.Invoke(
                    Sub()
                        pbRefresh.Value = pbRefresh.Minimum
                    End Sub
                )

                txtWeight.Invoke(
                    Sub()
                        ' The weight comes from this COM object created by ProgID on each tick,
                        ' not from the claimed _POSDevice.
                        Dim scaleIBSSOType = Type.GetTypeFromProgID("IBS_Foxpro_Library.ScaleSO")
                        Dim scaleIBSSO As Object = Activator.CreateInstance(scaleIBSSOType)
                        Dim nWeight As Decimal? = scaleIBSSOType.InvokeMember("GetWeight", Reflection.BindingFlags.InvokeMethod, Nothing, scaleIBSSO, Nothing)

                        ' A Nothing result from GetWeight leaves the last weight shown and turns
                        ' the bar red.
                        If nWeight.HasValue Then
                            ' Setting the text raises TextChanged, which recomputes the total and
                            ' updates the customer display.
                            txtWeight.Text = nWeight.Value
                            pbRefresh.ForeColor = Color.Green
                            Return
                        End If

                        pbRefresh.ForeColor = Color.Red
                    End Sub
                )
            End If
        Catch ex As Exception
            If Me.IsHandleCreated Then
                pbRefresh.Invoke(
                    Sub()
                        pbRefresh.ForeColor = Color.DarkRed
                    End Sub
                )
            End If
        Finally
            ' Invoke can fail once the form is being torn down. Swallowing that here lets the
            ' timer restart below still be reached.
            Try
                pbRefresh.Invoke(
                    Sub()
                        Me.pbRefresh.Value = Me.pbRefresh.Maximum
                        Me.pbRefresh.Refresh()
                    End Sub
                )

                Me.Invoke(
                    Sub()
                        Me.Refresh()
                    End Sub
                )
            Catch ex As Exception

            End Try
            ' Restarted even after a failed read, so polling goes on until the form closes.
            If Me.Visible Then _tmrReadWeight.Start()
        End Try

    End Sub

    Private Sub frmGetWeight_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' OK with a weight that is not a number is refused, and the dialogue stays open.
        If DialogResult = Windows.Forms.DialogResult.OK AndAlso Not Decimal.TryParse(txtWeight.Text, Nothing) Then e.Cancel = True : Return
        ' Stopped first so no tick runs against a closing form.
        _tmrReadWeight.Stop()
        CloseDevice()

        If Not oCDPlugin Is Nothing Then
            ' Nothing is passed because the welcome screen needs no item data.
            oCDPlugin.DisplayPOSEvent(enumCDMessageType.ReturnToWelcome, Nothing)
        End If
    End Sub
End Class
