Imports System.Runtime.ExceptionServices
Imports J2_GetWeight_POS_Net_PI
Imports J2BasePI

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The host's part: a PI whose "General" settings XML is kept in memory, and a way to act on its
''' modal dialogue while GetWeight shows it.
''' </summary>
Friend Class TestHost
    Public ReadOnly Plugin As New PI
    Public Settings As String = "<clsPluginSettings><Enabled>true</Enabled></clsPluginSettings>"
    Public Saves As Integer

    Public Sub New(Optional bHandleSettings As Boolean = True)
        If bHandleSettings Then AddHandler Plugin.SettingsAction, AddressOf SettingsAction
        CType(Plugin, iJ2BasePI).PluginInitialized()
    End Sub

    Private Sub SettingsAction(sender As Object, e As PluginSettingsEventArgs)
        If e.SettingAction = PluginSettingsEventArgs.enumSettingAction.Load Then
            e.SettingValue = Settings
        Else
            Settings = e.SettingValue
            Saves += 1
        End If
    End Sub

    ''' <summary>Calls GetWeight and runs oAct on the dialogue once it shows; oAct must close it.</summary>
    Public Function GetWeight(oAct As Action(Of frmGetWeight), Optional sDesc As String = "Bananas", Optional nPrice As Decimal = 2.5D,
                              Optional oTransaction As IBS_DAL.Transaction2 = Nothing, Optional oDisplay As IBSPI.iCustomerDisplay = Nothing) As Decimal?
        Dim oError As ExceptionDispatchInfo = Nothing
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    oTimer.Stop()
                                    Dim oForm = Application.OpenForms.OfType(Of frmGetWeight).Single
                                    Try
                                        oAct(oForm)
                                    Catch ex As Exception
                                        oError = ExceptionDispatchInfo.Capture(ex)
                                        oForm.Close()
                                    End Try
                                End Sub
        oTimer.Start()
        GetWeight = Plugin.GetWeight(sDesc, nPrice, oTransaction, oDisplay)
        oError?.Throw()
    End Function

    Public Shared Function Find(Of T As Control)(oForm As Form, sName As String) As T
        Return oForm.Controls.Find(sName, True).Single
    End Function

    ''' <summary>Raises a key event on the control, as typing does.</summary>
    Public Shared Sub RaiseKey(oControl As Control, sMethod As String, e As EventArgs)
        oControl.GetType.GetMethod(sMethod, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(oControl, {e})
    End Sub
End Class
