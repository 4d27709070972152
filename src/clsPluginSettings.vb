' Saves this settings object to the host whenever TaxSystemChange is raised, and serialises it to
' XML with the host logging any error. The save goes through PI.Plugin, so the plugin must already
' be initialised.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports J2BasePI
Imports NORVORA

Partial Public Class clsPluginSettings

    Public Shared Event PropertyChanged(obj As Object, e As PropertyChangedEventArgs)


    Private Sub clsPluginSettings_TaxSystemChange(sender As Object, e As EventArgs) Handles Me.TaxSystemChange

        Dim o As New J2BasePI.PluginSettingsEventArgs With {.SettingAction = J2BasePI.PluginSettingsEventArgs.enumSettingAction.Save,
                                        .SettingName = "General",
                                        .Plugin = PI.Plugin,
                                        .SettingValue = Me.SerializeToXML}

        PI.Plugin.RaiseSettingAction(o)
    End Sub

    ''' <summary>
    ''' Hides any base member with the same name; errors are logged and rethrown, so callers never
    ''' get the empty default.
    ''' </summary>
    Public Shadows Function SerializeToXML() As String
        Dim out As String = ""

        Try

            out = J2Serializer.J2XMLSerializer.Serialize(Me)

        Catch ex As Exception
            IBSPI.IBSHost.Host.APPLogError(ex)
            Throw
        End Try
        Return out
    End Function


End Class
