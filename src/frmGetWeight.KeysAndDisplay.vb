' Handles the weight form's keys and the customer display. Enter closes the form with OK. The
' query character asks the settings object to read a weight, fills the box with it and presses
' Done. Load shows the item and its price, and Closed shows the item with the transaction's last
' line.
Imports IBSPI
Imports IBS_DAL

Partial Public Class frmGetWeight

    Private Sub txtWeight_KeyUp(sender As Object, e As KeyEventArgs) Handles txtWeight.KeyUp
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            ' Makes ShowDialog in PI.GetWeight return OK, so the text is then converted with CDec.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub txtWeight_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtWeight.KeyPress
        If e.KeyChar = ValueFormatting.ChrQuery Then
            ' The scale is read only when GetWeightAF is empty; otherwise the key is just
            ' swallowed.
            If oPI.oSettings.GetWeightAF = "" Then
                Dim dWeight As Decimal

                If oCDPlugin IsNot Nothing Then
                    oCDPlugin.DisplayLine(ItemDesc.PadRight(oCDPlugin.LineLength(1)), 1, True)
                    oCDPlugin.DisplayLine("Please Wait...    ", 2, True)
                End If

                If oPI.oSettings.GetWeight(dWeight, oTransaction, UnitPrice, "", ItemDesc) Then
                    txtWeight.Text = dWeight
                    ' Puts the caret after the digits, for example after the sixth character for
                    ' "1.2500".
                    txtWeight.SelectionStart = Convert.ToString(dWeight).Length
                    Me.AcceptButton = btnDone
                    btnDone.PerformClick()
                ElseIf Not oCDPlugin Is Nothing Then
                    ' When the read fails, the price line replaces "Please Wait...".
                    oCDPlugin.DisplayLine(CType(UnitPrice, String).PadLeft(oCDPlugin.LineLength(2)), 2, True)
                End If

            End If
            ' Keeps the query character out of the box so that its text stays numeric.
            e.Handled = True
        End If
    End Sub

    Private Sub frmGetWeight_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed

        If oPI.Plugin.Enabled Then
            If oCDPlugin IsNot Nothing AndAlso oTransaction IsNot Nothing Then

                oCDPlugin.DisplayLine(ItemDesc.PadRight(oCDPlugin.LineLength(1)), 1, True)
                If oTransaction.LastItem IsNot Nothing Then
                    ' With a line length of 20, the quantity fills 18 characters, then " x ", the
                    ' unit price and the total padded to 15.
                    oCDPlugin.DisplayLine(oTransaction.LastItem.ItemQty.ToString.PadLeft(oCDPlugin.LineLength(2) - 2) + " x " +
                                      FormatCurrency(oTransaction.LastItem.UnitPrice) +
                                      FormatCurrency(oTransaction.LastItem.UnitPrice * oTransaction.LastItem.ItemQty).PadLeft(15), 2, True)
                Else
                    oCDPlugin.DisplayLine(CType(UnitPrice, String).PadLeft(oCDPlugin.LineLength(2)), 2, True)
                End If


            End If
        End If

    End Sub

    Private Sub frmGetWeight_LoadCustomerDisplay(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not oCDPlugin Is Nothing Then
            oCDPlugin.DisplayLine(ItemDesc.PadRight(oCDPlugin.LineLength(1)), 1, True)
            oCDPlugin.DisplayLine(CType(UnitPrice, String).PadLeft(oCDPlugin.LineLength(2)), 2, True)
        End If
    End Sub


End Class
