Imports System.Windows.Forms

''' <summary>
''' This classs is used to set the BackColor of each Listview row.
''' </summary>
''' <remarks></remarks>
Public Class ListViewSort
    ''' <summary>
    ''' Column header that also carries per-column sort state: the direction and a data-type name.
    ''' SortComparer matches that name against "STRING", "DOUBLE" or "DATE" without regard to case.
    ''' </summary>
    Class ColHeader

        Inherits ColumnHeader

        Public ascending As Boolean
        Public datatype As String

        ''' <summary>
        ''' Text, width and alignment are set as on a normal ColumnHeader; asc and dtType only seed
        ''' the sort fields.
        ''' </summary>
        Public Sub New(ByVal text As String, ByVal width As Integer, ByVal align As HorizontalAlignment, ByVal asc As Boolean, ByVal dtType As String)
            Me.Text = text
            Me.Width = width
            Me.TextAlign = align
            ascending = asc
            datatype = dtType
        End Sub

    End Class

    ''' <summary>
    ''' Pairs a ListViewItem with the column index and data type to sort on, so the comparer can
    ''' reach the right subitem text.
    ''' </summary>
    Class SortWrapper

        Friend sortItem As ListViewItem
        Friend sortColumn As Integer
        Friend dataType As String

        Public Sub New(ByVal Item As ListViewItem, ByVal iColumn As Integer, ByVal dtType As String)
            sortItem = Item
            sortColumn = iColumn
            dataType = dtType
        End Sub

        Public ReadOnly Property Text() As String
            Get
                ' SubItems(0) is the item's own text; an index beyond the item's subitem count
                ' throws.
                Return sortItem.SubItems(sortColumn).Text
            End Get
        End Property

        ''' <summary>
        ''' Compares SortWrapper objects; the ascending flag multiplies every result by 1 or -1 to
        ''' flip the order.
        ''' </summary>
        Class SortComparer
            Implements IComparer
            Private ascending As Boolean

            Public Sub New(ByVal asc As Boolean)
                ascending = asc
            End Sub

            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                Dim retVal As Integer
                Dim sortX As SortWrapper = CType(x, SortWrapper)
                Dim sortY As SortWrapper = CType(y, SortWrapper)

                Try
                    ' Only x's data type is read. A type matching no case leaves retVal at 0, so
                    ' such items compare as equal.
                    Select Case sortX.dataType.ToUpper()
                        Case "STRING"
                            Dim xStringVal As String = sortX.sortItem.SubItems(sortX.sortColumn).Text
                            Dim yStringVal As String = sortY.sortItem.SubItems(sortY.sortColumn).Text
                            retVal = xStringVal.CompareTo(yStringVal) * IIf(ascending, 1, -1)
                        Case "DOUBLE"
                            Dim xDoubleVal As Double
                            Dim yDoubleVal As Double
                            Dim xIsDouble As Boolean = TryToDouble(sortX.sortItem.SubItems(sortX.sortColumn).Text, xDoubleVal)
                            Dim yIsDouble As Boolean = TryToDouble(sortY.sortItem.SubItems(sortY.sortColumn).Text, yDoubleVal)
                            If xIsDouble AndAlso yIsDouble Then
                                retVal = xDoubleVal.CompareTo(yDoubleVal) * IIf(ascending, 1, -1)
                            Else
                                ' When only one side parses, Boolean.CompareTo puts False before
                                ' True, so non-numeric text sorts ahead of numbers when ascending.
                                ' For x = "abc" and y = "12.5", False.CompareTo(True) gives -1 and
                                ' x comes first. When neither side parses the result is 0.
                                retVal = xIsDouble.CompareTo(yIsDouble) * IIf(ascending, 1, -1)
                            End If
                        Case "DATE"
                            Dim xDateVal As DateTime
                            Dim yDateVal As DateTime
                            Dim xIsDate As Boolean = DateTime.TryParse(sortX.sortItem.SubItems(sortX.sortColumn).Text, xDateVal)
                            Dim yIsDate As Boolean = DateTime.TryParse(sortY.sortItem.SubItems(sortY.sortColumn).Text, yDateVal)
                            If xIsDate AndAlso yIsDate Then
                                retVal = xDateVal.CompareTo(yDateVal) * IIf(ascending, 1, -1)
                            Else
                                ' Same ordering rule as the numeric case: an unparsable date sorts
                                ' before a valid one when ascending, and two unparsable dates
                                ' compare equal.
                                retVal = xIsDate.CompareTo(yIsDate) * IIf(ascending, 1, -1)
                            End If
                    End Select
                Catch exp As Exception
                    ' An exception inside the Try is logged and not rethrown, so the comparison
                    ' returns 0 and the sort continues.
                    ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, exp.Message & exp.StackTrace)
                End Try

                Return retVal
            End Function

            ''' <summary>
            ''' CDbl uses the current culture. Any conversion failure returns False and leaves value
            ''' as the caller passed it.
            ''' </summary>
            Private Shared Function TryToDouble(ByVal text As String, ByRef value As Double) As Boolean
                Try
                    value = CDbl(text)
                    Return True
                Catch
                    Return False
                End Try
            End Function
        End Class

    End Class
    ''' <summary>
    ''' Color is assigned to the alternate ListView rows.
    ''' </summary>
    ''' <param name="flag">To decide whether to pick color for specific item</param>
    ''' <returns>returns the color of the list view item</returns>
    ''' <remarks></remarks>
    Public Shared Function GetListViewAlternateColor(ByVal flag As Boolean) As Color

        ' True gives White and False gives Lavender.
        If flag Then
            Return Color.White
        Else
            Return Color.Lavender
        End If

    End Function
    ''' <summary>
    ''' Color is assigned to the alternate ListView rows.
    ''' </summary>
    ''' <param name="lstView">Get the list view as input</param>
    ''' <remarks></remarks>
    Public Shared Sub SetAlternateLVcolor(ByRef lstView As ListView)
        ' Local flag, so it starts at False on every call.
        Dim flag As Boolean

        ' Row 0 gets Lavender, row 1 White, row 2 Lavender, and so on. Repeated calls give the
        ' same pattern.
        For index As Integer = 0 To lstView.Items.Count - 1
            lstView.Items(index).BackColor = GetListViewAlternateColor(flag)
            flag = Not flag
        Next
        'Get back to original value, This takes care of the case when user pressess the button mre than once, so that first item gets light coloured.
        flag = False
    End Sub
End Class
