' Asks the cashier for an item's weight and returns it to the host, and also supplies the
' identity, about and settings members the host reads. The host calls PluginInitialized, which
' stores the instance in the shared Plugin field; the settings class and the weight form reach the
' plugin through that field. GetWeight shows frmGetWeight modally and converts its text box when
' the form closes with OK. Settings travel as XML under the name "General" through the
' SettingsAction event. oSettings loads and caches them on first use, EditSettings edits and saves
' a separate copy and then drops the cache, and SaveSettings writes the cached copy back.
Imports System.ComponentModel
Imports IBSPI
Imports J2BasePI
Imports NORVORA

Public Class PI
    Implements J2BasePI.iJ2BasePI, iIBSPI, J2BasePI.iJ2BaseSettingsPI, IBSPI.iGetWeight

    Public Const K_GetWeight_Tracer As String = "GetWeight"

    ''' <summary>The PI that the host created and initialised.</summary>
    Public Shared Plugin As PI


    ''' <summary>
    ''' Returns Nothing when the dialog is cancelled. Otherwise it returns the text box value
    ''' converted by CDec, which uses the current culture; the dialog does not close with OK while
    ''' that text is not a number.
    ''' </summary>
    Public Function GetWeight(ItemDesc As String, UnitPrice As Decimal, oTransaction As IBS_DAL.Transaction2, oCDPlugin As IBSPI.iCustomerDisplay) As Decimal? Implements IBSPI.iGetWeight.GetWeight

        ' Starts as Nothing, so a cancelled or closed dialog returns an empty Decimal? instead of
        ' zero.
        GetWeight = Nothing

        Dim oFrm As New frmGetWeight
        ' The form reads oPI.oSettings when it reads the scale, so the first query key can trigger
        ' the settings load.
        oFrm.oPI = Me
        oFrm.ItemDesc = ItemDesc
        oFrm.UnitPrice = UnitPrice
        oFrm.oTransaction = oTransaction
        oFrm.oCDPlugin = oCDPlugin

        ' ShowDialog blocks until the form closes; the form's Enter-key handler sets DialogResult
        ' to OK.
        If oFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            GetWeight = CDec(oFrm.txtWeight.Text)
        End If

    End Function

#Region "iJ2BaseSettingsPI Implementation"

    Public Event PropertyGridSettings As System.ComponentModel.CancelEventHandler Implements J2BasePI.iJ2BaseSettingsPI.PropertyGridSettings
    Public Event SettingsAction As J2BasePI.PluginSettingsEventHandler Implements J2BasePI.iJ2BaseSettingsPI.SettingsAction

    ''' <summary>
    ''' Must stay XML because every load and save passes through DeserializeFromXML and
    ''' SerializeToXML.
    ''' </summary>
    Public Property enuSettingsType() As J2BasePI.App_Library.enumPluginSettingsType = J2BasePI.App_Library.enumPluginSettingsType.XML Implements J2BasePI.iJ2BaseSettingsPI.enuSettingsType
    Public Property GetSuffixName() As String = "" Implements J2BasePI.iJ2BaseSettingsPI.GetSuffixName

    ''' <summary>
    ''' Every settings load and save goes through here, so without a SettingsAction handler
    ''' oSettings, SortOrder and Enabled all throw.
    ''' </summary>
    Friend Sub RaiseSettingAction(ByRef e As J2BasePI.PluginSettingsEventArgs)
        ' SettingsActionEvent is the event's delegate field, which is Nothing while no handler is
        ' subscribed.
        If Not SettingsActionEvent Is Nothing Then
            RaiseEvent SettingsAction(Me, e)
        Else
            Throw New Exception("Event 'SettingsAction' is not handled!")
        End If
    End Sub

    ''' <summary>
    ''' Loads a fresh copy instead of using the cached _oSettings, so a cancelled edit leaves the
    ''' cache untouched.
    ''' </summary>
    Public Sub EditSettings() Implements J2BasePI.iJ2BaseSettingsPI.EditSettings

        Dim oSettings As clsPluginSettings = Nothing
        Dim o As New J2BasePI.PluginSettingsEventArgs With {.SettingAction = J2BasePI.PluginSettingsEventArgs.enumSettingAction.Load,
                                                               .Plugin = Me, .SettingName = "General"}


        Me.RaiseSettingAction(o)


        ' Unlike GetSettings, a missing value here ends the edit quietly instead of throwing.
        If Not o.SettingValue Is Nothing Then

            'Deserialise settings XML into an object            
            oSettings = clsPluginSettings.DeserializeFromXML(o.SettingValue)


            'Display the properties grid to edit the temporary object
            Dim cea As New CancelEventArgs(True)
            ' The args start with Cancel set to True, so nothing is saved unless a handler sets
            ' Cancel to False.
            RaiseEvent PropertyGridSettings(oSettings, cea)
            If Not cea.Cancel Then

                'Changes have been made, serialise the temporary object back to an XML string

                'Place settings XML back into the settings object                
                o.SettingValue = oSettings.SerializeToXML

                'Save the settings object back to the database
                o.SettingAction = J2BasePI.PluginSettingsEventArgs.enumSettingAction.Save
                ' Reuses the same args object, so the Plugin and the "General" name stay the same
                ' and only the action and the value change.
                RaiseSettingAction(o)

                ' The next read of oSettings then calls GetSettings and picks up the saved XML.
                _oSettings = Nothing 'clear settings object so that it is redefined when next accessed

            End If

        End If


    End Sub

#End Region

#Region "iJ2BasePI Implementation"

    ''' <summary>
    ''' Private, but the host still reaches it through iJ2BasePI.
    ''' </summary>
    Private Sub PluginInitialized() Implements iJ2BasePI.PluginInitialized
        Plugin = Me

    End Sub

#End Region

#Region "IBSPI Implemenation"

    Private ReadOnly Property Name() As String Implements iIBSPI.Name
        Get
            Return "Get Weight POS for .Net"
        End Get
    End Property

    ReadOnly Property SortOrder() As Byte Implements iIBSPI.SortOrder
        Get
            ' The first read of this property or of Enabled triggers the settings load.
            Return oSettings.SortOrder
        End Get
    End Property

    ReadOnly Property Enabled() As Boolean Implements iIBSPI.Enabled
        Get
            Return oSettings.Enabled
        End Get
    End Property


#End Region

#Region "iJ2BaseInfo Implementation"

    ReadOnly Property AboutAuthor() As String Implements J2BasePI.iJ2BaseInfo.AboutAuthor
        Get
            Return "NORVORA Limited Development Team"
        End Get
    End Property

    ReadOnly Property AboutCopyright() As String Implements J2BasePI.iJ2BaseInfo.AboutCopyright
        Get
            Return "© NORVORA Limited"
        End Get
    End Property

    ReadOnly Property AboutDescription() As String Implements J2BasePI.iJ2BaseInfo.AboutDescription
        Get
            Return "NORVORA Software Get Weight POS for .Net"
        End Get
    End Property

    ReadOnly Property AboutFullName() As String Implements J2BasePI.iJ2BaseInfo.AboutFullName
        Get
            Return "NORVORA Software Get Weight POS for .Net"
        End Get
    End Property

    ReadOnly Property AboutDate() As Date Implements J2BasePI.iJ2BaseInfo.AboutDate
        Get
            Return System.Reflection.Assembly.GetExecutingAssembly.LastWriteTime
        End Get
    End Property

    ReadOnly Property AboutVersion() As Version Implements J2BasePI.iJ2BaseInfo.AboutVersion
        Get
            Return System.Reflection.Assembly.GetExecutingAssembly.AssemblyVersion
        End Get
    End Property

    ReadOnly Property DLLFile() As String Implements J2BasePI.iJ2BaseInfo.DLLFile
        Get
            ' FileInfo turns the loaded assembly's location into a full path.
            Return New IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FullName
        End Get
    End Property

#End Region

#Region "iJ2Menu Implementation"

    Private _ContextMenuStrip As ContextMenuStrip = Nothing

    ReadOnly Property ContextMenuStrip() As ContextMenuStrip Implements J2BasePI.iJ2Menu.ContextMenuStrip
        Get
            Return _ContextMenuStrip
        End Get
    End Property

    ReadOnly Property ToolTipText() As String Implements J2BasePI.iJ2Menu.ToolTipText
        Get
            ' Reuses the description, so the tooltip and the about text stay the same.
            Return AboutDescription
        End Get
    End Property

#End Region

#Region "iJ2Identification Implementation"

    ReadOnly Property UID() As System.Guid Implements J2BasePI.iJ2Identification.UID
        Get
            ' A fixed identity that the host sees on every call; it is parsed again each time.
            Return System.Guid.Parse("30aae4c1-ca60-4edf-afbc-5cda360b3fc7")
        End Get
    End Property

#End Region


#Region "iJ2LogoInfo Implementation"

    ReadOnly Property Logo() As Image Implements J2BasePI.iJ2LogoInfo.Logo
        Get
            Return My.Resources.Get_Weight_J2_POS_Net
        End Get
    End Property

#End Region

#Region "Settings"

    Private _oSettings As clsPluginSettings = Nothing

    ''' <summary>
    ''' Lazy accessor: it loads on first use and then returns the cached object until EditSettings
    ''' clears it.
    ''' </summary>
    Friend ReadOnly Property oSettings() As clsPluginSettings
        Get
            If _oSettings Is Nothing Then GetSettings()
            Return _oSettings
        End Get
    End Property

    Private Sub GetSettings()

        If _oSettings Is Nothing Then

            Dim o As New J2BasePI.PluginSettingsEventArgs With {.SettingAction = J2BasePI.PluginSettingsEventArgs.enumSettingAction.Load,
                                                               .Plugin = Me, .SettingName = "General"}


            Me.RaiseSettingAction(o)


            ' A handler that leaves SettingValue at Nothing means there are no settings, and
            ' nothing is cached.
            If Not o.SettingValue Is Nothing Then
                _oSettings = clsPluginSettings.DeserializeFromXML(o.SettingValue)
            Else
                Throw New Exception("Could not get Settigns for this Plugin!")
            End If

        End If

    End Sub

    Public Sub SaveSettings()
        ' Does nothing when the settings have never been loaded, so it never writes defaults.
        If Not _oSettings Is Nothing Then

            Dim o As New J2BasePI.PluginSettingsEventArgs With {.SettingAction = J2BasePI.PluginSettingsEventArgs.enumSettingAction.Save,
                                                               .Plugin = Me, .SettingName = "General", .SettingValue = _oSettings.SerializeToXML}

            Me.RaiseSettingAction(o)

            ' Save counts as failed when the handler sets SettingValue back to Nothing.
            If o.SettingValue Is Nothing Then
                Throw New Exception("Could not save Settigns for this Plugin!")
            End If

        End If

    End Sub
#End Region

End Class
