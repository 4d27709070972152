''' <summary>
''' The plug-in's settings, stored by the host as XML under "General" and edited in its property
''' grid.
''' </summary>
Partial Public Class clsPluginSettings

    Public Event TaxSystemChange As EventHandler

    ' Set while XmlSerializer fills a new object, so that loading raises no TaxSystemChange.
    Private Shared _Deserializing As Boolean = False
    Private _TaxSystem As String = ""

    Public Property Enabled As Boolean
    Public Property SortOrder As Byte
    ''' <summary>The scale last chosen in the dialogue.</summary>
    Public Property DeviceName As String
    ''' <summary>The ? key reads the weight from the scale only while this is empty.</summary>
    Public Property GetWeightAF As String

    ''' <summary>
    ''' A change is saved to the host at once, through TaxSystemChange.
    ''' </summary>
    Public Property TaxSystem As String
        Get
            Return _TaxSystem
        End Get
        Set(value As String)
            If value = _TaxSystem Then Return
            _TaxSystem = value
            If Not _Deserializing Then RaiseEvent TaxSystemChange(Me, EventArgs.Empty)
        End Set
    End Property

    Public Shared Function DeserializeFromXML(xml As String) As clsPluginSettings
        Try
            _Deserializing = True
            Return J2Serializer.J2XMLSerializer.Deserialize(Of clsPluginSettings)(xml)
        Catch ex As Exception
            IBSPI.IBSHost.Host.APPLogError(ex)
            Throw
        Finally
            _Deserializing = False
        End Try
    End Function

    ''' <summary>
    ''' Reads the current weight from the scale service object. Returns False when the scale gives
    ''' none.
    ''' </summary>
    Public Function GetWeight(ByRef dWeight As Decimal, oTransaction As IBS_DAL.Transaction2, UnitPrice As Decimal, sBarcode As String, ItemDesc As String) As Boolean
        Dim nWeight As Decimal? = CreateObject("IBS_Foxpro_Library.ScaleSO").GetWeight()
        If nWeight.HasValue Then dWeight = nWeight.Value
        Return nWeight.HasValue
    End Function

End Class
