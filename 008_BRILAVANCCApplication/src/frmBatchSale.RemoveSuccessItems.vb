' Deletes rows that are both selected and approved from the invoice result table, then renumbers
' the S.No column of the remaining rows from 1.
Partial Public Class frmBatchSale
    Inherits Form

    Private Sub removeSucessItems()
        Dim rowCount = invoiceresultdataTable.Rows.Count
        ' Loops backward so RemoveAt never shifts rows not yet checked; removing row 3 leaves rows
        ' 0 to 2 in place.
        For i As Integer = invoiceresultdataTable.Rows.Count - 1 To 0 Step -1
            If invoiceresultdataTable.Rows(i)("Select") = True Then
                If invoiceresultdataTable.Rows(i)(CHARGE_RESULT) = "Approved" Then
                    invoiceresultdataTable.Rows.RemoveAt(i)
                End If
            End If
        Next

        ' If rows 1 and 2 of four were removed, the two remaining rows get S.No 1 and 2.
        For index As Integer = 0 To invoiceresultdataTable.Rows.Count - 1
            invoiceresultdataTable.Rows(index)("S.No") = index + 1
        Next
    End Sub

End Class
