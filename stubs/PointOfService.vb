' Stand-in for POS for .NET (Microsoft.PointOfService), the device framework, and for
' IBS_Foxpro_Library.ScaleSO, the COM scale service object. PosExplorer lists one scale for each
' name in the environment variable POS_SCALES (names separated by ";"); ScaleSO reads the weight
' from the environment variable SCALE_WEIGHT.
Imports System.Globalization
Imports System.Runtime.InteropServices

Namespace Microsoft.PointOfService

    Public Enum DeviceCompatibilities
        OposAndCompatibilityLevel1
    End Enum

    Public Class DeviceInfo
        Public Property Type As String
        Public Property Description As String
        Public Property ServiceObjectName As String
    End Class

    Public Class PosExplorer
        Public Function GetDevices(eCompatibility As DeviceCompatibilities) As DeviceInfo()
            Dim sScales As String = If(Environment.GetEnvironmentVariable("POS_SCALES"), "")
            Return (From sName In sScales.Split(";"c) Where sName <> ""
                    Select New DeviceInfo With {.Type = "Scale", .Description = sName, .ServiceObjectName = sName}).ToArray
        End Function

        Public Function CreateInstance(oDevice As DeviceInfo) As PosCommon
            Return New Scale
        End Function
    End Class

    Public MustInherit Class PosCommon
        Public Property IsOpen As Boolean
        Public Property Claimed As Boolean
        Public Property DeviceEnabled As Boolean

        Public Sub Open()
            IsOpen = True
        End Sub

        Public Sub Claim(nTimeout As Integer)
            Claimed = True
        End Sub

        Public Sub Release()
            Claimed = False
        End Sub

        Public Sub Close()
            IsOpen = False
        End Sub
    End Class

    Public Class Scale
        Inherits PosCommon
    End Class

End Namespace

Namespace IBS_Foxpro_Library
    <ComVisible(True), ProgId("IBS_Foxpro_Library.ScaleSO")>
    Public Class ScaleSO
        ''' <summary>The weight on the scale, or Nothing when it gives none.</summary>
        Public Function GetWeight() As Decimal?
            Dim sWeight As String = Environment.GetEnvironmentVariable("SCALE_WEIGHT")
            If sWeight Is Nothing Then Return Nothing
            Return Decimal.Parse(sWeight, CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace
