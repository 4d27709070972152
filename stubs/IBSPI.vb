' Stand-in for IBSPI, the host's point-of-sale plug-in contracts, and for IBS_DAL, its transaction
' data.
Namespace IBSPI

    Public Interface iIBSPI
        Inherits J2BasePI.iJ2BasePI
        ReadOnly Property Name As String
        ReadOnly Property SortOrder As Byte
        ReadOnly Property Enabled As Boolean
    End Interface

    Public Interface iGetWeight
        Function GetWeight(ItemDesc As String, UnitPrice As Decimal, oTransaction As IBS_DAL.Transaction2, oCDPlugin As iCustomerDisplay) As Decimal?
    End Interface

    Public Enum enumCDMessageType
        txtQuantityChanged
        ReturnToWelcome
    End Enum

    Public Interface iCDWeightDisplay
        ReadOnly Property ItemDesc As String
        ReadOnly Property UnitPrice As String
    End Interface

    Public Interface iCustomerDisplay
        ReadOnly Property LineLength(nLine As Integer) As Integer
        Sub DisplayLine(sText As String, nLine As Integer, bShowNow As Boolean)
        Sub DisplayPOSEvent(eMessageType As enumCDMessageType, oData As Object)
    End Interface

    Public Class ValueFormatting
        ''' <summary>The key that asks for the weight from the scale.</summary>
        Public Const ChrQuery As Char = "?"c
    End Class

End Namespace

Namespace IBSPI.IBSHost
    Public Class Host
        ''' <summary>Writes the error to the trace.</summary>
        Public Shared Sub APPLogError(ex As Exception)
            Trace.TraceError(ex.ToString)
        End Sub
    End Class
End Namespace

Namespace IBS_DAL
    Public Class Transaction2
        Public Property LastItem As TransactionItem
    End Class

    Public Class TransactionItem
        Public Property ItemQty As Decimal
        Public Property UnitPrice As Decimal
    End Class
End Namespace
