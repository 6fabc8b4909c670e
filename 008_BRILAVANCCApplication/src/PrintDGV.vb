Imports System.Drawing.Printing

''' <summary>
''' Prints a grid (the class is missing): the title, then the named columns of every row, at the
''' grid's column widths, over as many pages as it needs. The printer is chosen in a PrintDialog.
''' </summary>
Public Class PrintDGV

    ''' <summary>
    ''' These shared fields carry the job from Print_DataGridView into each PrintPage call. nextRow
    ''' is the first row not yet printed, and it persists across pages.
    ''' </summary>
    Private Shared grid As DataGridView
    Private Shared columns As List(Of String)
    Private Shared title As String
    Private Shared nextRow As Integer

    Public Shared Sub Print_DataGridView(ByVal dgv As DataGridView, ByVal printColumns As List(Of String), ByVal printTitle As String)
        grid = dgv
        columns = printColumns
        title = printTitle
        ' Resetting to 0 makes the title print on the first page of each new job.
        nextRow = 0
        Using document As New PrintDocument, dialog As New PrintDialog
            dialog.Document = document
            AddHandler document.PrintPage, AddressOf PrintPage
            If dialog.ShowDialog() = DialogResult.OK Then
                document.Print()
            End If
        End Using
    End Sub

    Private Shared Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim font As Font = grid.Font
        Dim bold As New Font(font, FontStyle.Bold)
        Dim area As Rectangle = e.MarginBounds
        Dim y As Single = area.Top
        ' The title is drawn only while no row has been passed yet, which is normally the first
        ' page.
        If nextRow = 0 Then
            e.Graphics.DrawString(title, New Font(font.FontFamily, 12, FontStyle.Bold), Brushes.Black, area.Left, y)
            y += 30
        End If
        ' The bold header row is repeated at the top of every page.
        y += PrintRow(e.Graphics, bold, y, area, Function(name) grid.Columns(name).HeaderText)
        While nextRow < grid.Rows.Count
            Dim row As DataGridViewRow = grid.Rows(nextRow)
            If row.IsNewRow Then
                nextRow += 1
                Continue While
            End If
            Dim height As Single = RowHeight(e.Graphics, font, Function(name) Convert.ToString(row.Cells(name).Value))
            ' A row that would cross the bottom margin is left for the next page without advancing
            ' nextRow. For example, with y at 990, a height of 20 and a bottom at 1000, 1010
            ' exceeds 1000, so that row starts the next page.
            If y + height > area.Bottom Then
                e.HasMorePages = True
                Return
            End If
            y += PrintRow(e.Graphics, font, y, area, Function(name) Convert.ToString(row.Cells(name).Value))
            nextRow += 1
        End While
        e.HasMorePages = False
    End Sub

    Private Shared Function RowHeight(ByVal g As Graphics, ByVal font As Font, ByVal text As Func(Of String, String)) As Single
        ' The row height starts at one line and grows to the tallest cell wrapped at its column
        ' width. For example, a 15-high font with one cell wrapping to 30 gives 30 + 4 = 34.
        Dim height As Single = font.GetHeight(g)
        For Each name As String In columns
            height = Math.Max(height, g.MeasureString(text(name), font, grid.Columns(name).Width).Height)
        Next
        Return height + 4
    End Function

    Private Shared Function PrintRow(ByVal g As Graphics, ByVal font As Font, ByVal y As Single, ByVal area As Rectangle, ByVal text As Func(Of String, String)) As Single
        ' Every cell in the row shares this height, and the value returned lets the caller move y
        ' down.
        Dim height As Single = RowHeight(g, font, text)
        Dim x As Single = area.Left
        For Each name As String In columns
            Dim width As Integer = grid.Columns(name).Width
            Dim cell As New RectangleF(x, y, width, height)
            g.DrawString(text(name), font, Brushes.Black, cell)
            g.DrawRectangle(Pens.Gray, x, y, width, height)
            x += width
        Next
        Return height
    End Function
End Class
