Option Explicit On
Imports System.Data.SqlClient
''' <summary>
''' Shared helpers that read settings from the control_company table through a caller-supplied
''' SqlConnection and record exceptions in tblBug.
''' </summary>
Public Class allUser

    Const CompType As String = "PAYROLL"
    ''' <summary>
    ''' Builds one DataTable of settings in three passes on a single command object. The first pass
    ''' reads root rows of type PAYROLL or with no type. The second reads rows whose PARENT_ID is
    ''' AuthenticationSystem. For each mandatory child set to "yes", a third pass reads rows whose
    ''' Type contains "@&lt;name&gt;=". The id column is a counter that runs across all passes, so
    ''' ids are 1..n in read order. The connection must already be open, and it is closed before the
    ''' DataSet is returned.
    ''' </summary>
    Shared Function GetRecControlCompany(ByVal connection As SqlConnection, ByRef iw As Boolean) As DataSet

        With New SqlCommand

            ' A zero ConnectionTimeout is treated as unusable: iw becomes True and the caller gets
            ' Nothing, with no query run.
            If connection.ConnectionTimeout = 0 Then
                iw = True
                Return Nothing
            Else
                iw = False
            End If

            .Connection = connection
            .CommandType = CommandType.Text

            .Parameters.Add("@Type", SqlDbType.Text, 50).Value = "PAYROLL"

            ' Only root rows are read here, with both parent columns null. Name and Value are read
            ' with GetString, so they are expected to be non-null.
            .CommandText = "Select Name,Value,PARRENT_TABLE,PARENT_ID FROM control_company  WHERE (Type like @Type or Type IS NULL)  and ( PARRENT_TABLE IS NULL and PARENT_ID IS NULL) Order by Name , PARENT_ID "

            Dim reader As SqlDataReader = .ExecuteReader

            Dim id As Integer, name As String = "", value As String = ""
            Dim dt As New DataTable()

            dt.Columns.Add("id")
            dt.Columns.Add("name")
            dt.Columns.Add("value")
            dt.Columns.Add("PARRENT_TABLE")
            dt.Columns.Add("PARENT_ID")


            Dim row As DataRow

            Dim ds As New DataSet
            Dim c As Integer
            c = 0
            While reader.Read

                c = c + 1
                id = c

                name = reader.GetString(0)
                value = reader.GetString(1)

                row = dt.NewRow()

                row("id") = id
                row("name") = name
                row("value") = value
                ' GetValue keeps DBNull as it is, and this query only returns rows where both
                ' parent columns are null.
                row("PARRENT_TABLE") = reader.GetValue(2)
                row("PARENT_ID") = reader.GetValue(3)


                dt.Rows.Add(row)

            End While
            reader.Close()

            Dim reader2 As SqlDataReader
            ' @Type stays bound from the first query, so this pass still filters on PAYROLL, but
            ' without the IS NULL alternative.
            .Parameters.Add("@parentName", SqlDbType.Text, 50).Value = "AuthenticationSystem"

            .CommandText = "Select Name,Value,PARRENT_TABLE,PARENT_ID,Mandatory FROM control_company  WHERE Type like @Type AND PARENT_ID = @parentName AND (Bin Is Null ) ORDER BY MAN_ORDER"
            reader2 = .ExecuteReader
            While reader2.Read
                c = c + 1
                id = c
                Dim pid As Integer = 1
                name = reader2.GetString(0)
                value = reader2.GetString(1)

                Dim mand As Integer = reader2.GetInt32(4)


                row = dt.NewRow()

                row("id") = id
                row("name") = name
                row("value") = value
                row("PARRENT_TABLE") = reader2.GetString(2)
                row("PARENT_ID") = reader2.GetString(3)

                dt.Rows.Add(row)

                ' Only children with Mandatory equal to 1 and Value exactly "yes" start the nested
                ' search. The comparison is case-sensitive under the default binary compare.
                If mand = 1 And value = "yes" Then
                    Dim reader3 As SqlDataReader

                    Dim serachName As String = ""
                    Dim searchValue As String = ""
                    Dim searchType As String = ""
                    ' Example: a child named Token gives "@Token=", so the pattern becomes "%
                    ' @Token=%". That matches any Type containing a space followed by @Token=.
                    serachName = "@" + name + "="

                    ' The parameter is reused on later iterations, because adding a second
                    ' parameter with the same name would fail.
                    If .Parameters.Contains("@searchPattern") Then
                        .Parameters("@searchPattern").Value = "% " + serachName + "%"
                    Else
                        .Parameters.Add("@searchPattern", SqlDbType.NVarChar, 4000).Value = "% " + serachName + "%"
                    End If

                    ' Matching rows are appended right after the child that triggered them, so
                    ' each mandatory child is followed by its dependent settings in MAN_ORDER.
                    .CommandText = "Select Name,Value,PARRENT_TABLE,PARENT_ID,Type FROM control_company  WHERE Type like @searchPattern AND (Bin Is Null ) ORDER BY MAN_ORDER"
                    reader3 = .ExecuteReader
                    While reader3.Read
                        c = c + 1
                        id = c

                        name = reader3.GetString(0)
                        value = reader3.GetString(1)
                        searchValue = reader3.GetString(0)
                        searchType = reader3.GetString(4)


                        row = dt.NewRow()

                        row("id") = id
                        row("name") = name
                        row("value") = value
                        row("PARRENT_TABLE") = reader3.GetString(2)
                        row("PARENT_ID") = reader3.GetString(3)

                        dt.Rows.Add(row)
                    End While
                End If


            End While

            ds.Tables.Add(dt)
            iw = False


            ' After this the caller must reopen the connection before making another call on it.
            connection.Close()
            Return ds
        End With

    End Function
    ''' <summary>
    ''' Returns the Value of the PAYROLL row whose Name equals name. ExecuteScalar gives Nothing
    ''' when no row matches and the first row's Value when several match. iw is set and Nothing is
    ''' returned for a zero timeout.
    ''' </summary>
    Shared Function searchForValueControlCompany(ByVal connection As SqlConnection, ByVal name As String, ByVal type As String, ByRef iw As Boolean) As String


        With New SqlCommand
            If connection.ConnectionTimeout = 0 Then
                iw = True
                Return Nothing
            Else
                iw = False
            End If
            .Connection = connection
            .CommandType = CommandType.Text

            .Parameters.Add("@Type", SqlDbType.NVarChar, 50).Value = "PAYROLL"


            .CommandText = "SELECT Value FROM control_company WHERE ( Type = @Type) and (Name = @name )"
            Dim search As New SqlParameter
            search = .Parameters.Add("@name", SqlDbType.NVarChar, 50)
            search.Value = name

            Try


                ' Any failure is written to tblBug first, then rethrown to the caller.
                Return .ExecuteScalar
            Catch ex As Exception
                WriteExceptionToEventLog(ex, connection)
                Throw ex
            End Try
        End With

    End Function
    ''' <summary>
    ''' Copies all remaining rows of a reader into a new DataTable whose columns take the reader's
    ''' names and field types, then closes the reader. BeginLoadData suspends notifications, index
    ''' upkeep and constraint checks until EndLoadData.
    ''' </summary>
    Shared Function ConvertDataReaderToDataTable(reader As SqlClient.SqlDataReader) As DataTable
        Dim objDataTable As New DataTable()
        Dim intIndex As Integer
        Dim intFieldCount As Integer = reader.FieldCount
        For intIndex = 0 To intFieldCount - 1
            objDataTable.Columns.Add(reader.GetName(intIndex), reader.GetFieldType(intIndex))
        Next
        objDataTable.BeginLoadData()
        ' A single buffer sized to FieldCount holds each row's values in turn. With no primary key
        ' defined, LoadDataRow adds each set of values as a new row, and the True argument marks
        ' it unchanged.
        Dim objValues(intFieldCount - 1) As Object
        While reader.Read()
            reader.GetValues(objValues)
            objDataTable.LoadDataRow(objValues, True)
        End While
        reader.Close()
        objDataTable.EndLoadData()
        Return objDataTable
    End Function
    ''' <summary>
    ''' Inserts one tblBug row per exception. Level holds the exception's HRESULT. Descr holds the
    ''' source, the file line of the top stack frame (0 when no symbol information exists) and the
    ''' full stack trace.
    ''' </summary>
    Shared Sub WriteExceptionToEventLog(ex As Exception, ByVal connection As SqlConnection)
        Dim cmdprofiles As New SqlCommand
        cmdprofiles.CommandType = CommandType.Text
        cmdprofiles.Connection = connection

        Dim ln As Integer
        Dim mtd As String
        Dim line As String
        Dim sd As System.Diagnostics.StackTrace
        sd = New System.Diagnostics.StackTrace(ex, True)
        mtd = ex.TargetSite.ToString
        line = sd.GetFrame(0).GetFileLineNumber().ToString
        cmdprofiles.Parameters.Add("@AppName", SqlDbType.Text).Value = "Northwind Apps"
        cmdprofiles.Parameters.Add("@NO", SqlDbType.Int).Value = System.Runtime.InteropServices.Marshal.GetHRForException(ex)
        cmdprofiles.Parameters.Add("@Descr", SqlDbType.Text).Value = ex.Source + " (line " + line + ")" + " StackTrace: " + ex.StackTrace.ToString



        cmdprofiles.CommandText = "Insert Into tblBug (AppName, Level, Descr) values (@AppName, @No, @Descr)"
        ' Any error while logging is swallowed, so the caller's own exception is the one that
        ' propagates. Nothing is written when the timeout is zero.
        Try
            If connection.ConnectionTimeout <> 0 Then
                cmdprofiles.ExecuteScalar()
            End If
        Catch
        End Try

    End Sub
End Class
