' Stand-in for J2BasePI, the host's plug-in contracts: the interfaces that a plug-in implements and
' the event through which the host loads and saves its settings.
Imports System.ComponentModel

Namespace J2BasePI

    Public Interface iJ2BaseInfo
        ReadOnly Property AboutAuthor As String
        ReadOnly Property AboutCopyright As String
        ReadOnly Property AboutDescription As String
        ReadOnly Property AboutFullName As String
        ReadOnly Property AboutDate As Date
        ReadOnly Property AboutVersion As Version
        ReadOnly Property DLLFile As String
    End Interface

    Public Interface iJ2Menu
        ReadOnly Property ContextMenuStrip As ContextMenuStrip
        ReadOnly Property ToolTipText As String
    End Interface

    Public Interface iJ2Identification
        ReadOnly Property UID As Guid
    End Interface

    Public Interface iJ2LogoInfo
        ReadOnly Property Logo As Image
    End Interface

    Public Interface iJ2BasePI
        Inherits iJ2BaseInfo, iJ2Menu, iJ2Identification, iJ2LogoInfo
        Sub PluginInitialized()
    End Interface

    Public Interface iJ2BaseSettingsPI
        Event PropertyGridSettings As CancelEventHandler
        Event SettingsAction As PluginSettingsEventHandler
        Property enuSettingsType As App_Library.enumPluginSettingsType
        Property GetSuffixName As String
        Sub EditSettings()
    End Interface

    Public Class App_Library
        Public Enum enumPluginSettingsType
            XML
        End Enum
    End Class

    Public Delegate Sub PluginSettingsEventHandler(sender As Object, e As PluginSettingsEventArgs)

    Public Class PluginSettingsEventArgs
        Inherits EventArgs

        Public Enum enumSettingAction
            Load
            Save
        End Enum

        Public Property SettingAction As enumSettingAction
        Public Property Plugin As iJ2BasePI
        Public Property SettingName As String
        Public Property SettingValue As String
    End Class

End Namespace
