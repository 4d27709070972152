' Stand-in for the host's customer display, a device: it prints what it is asked to show.
Namespace IBSPI

    Public Class ConsoleCustomerDisplay
        Implements iCustomerDisplay

        Public ReadOnly Property LineLength(nLine As Integer) As Integer Implements iCustomerDisplay.LineLength
            Get
                Return 20
            End Get
        End Property

        Public Sub DisplayLine(sText As String, nLine As Integer, bShowNow As Boolean) Implements iCustomerDisplay.DisplayLine
            Console.WriteLine($"Display line {nLine}: [{sText}]")
        End Sub

        Public Sub DisplayPOSEvent(eMessageType As enumCDMessageType, oData As Object) Implements iCustomerDisplay.DisplayPOSEvent
            Dim oWeight = TryCast(oData, iCDWeightDisplay)
            Console.WriteLine($"Display event {eMessageType}" & If(oWeight Is Nothing, "", $": {oWeight.ItemDesc} @ {oWeight.UnitPrice}"))
        End Sub
    End Class

End Namespace
