Public Class SYSTEMINFORMATION

    ''' <summary>
    ''' Shared, so every instance overwrites this value on Load.
    ''' </summary>
    Private Shared workingDir As String

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Visible = False
    End Sub

    Private Sub btnOk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.LostFocus
    End Sub

    Private Sub frmSyatemInformation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Location is the assembly file's full path; DirectoryName below strips the file name to
        ' leave the install folder.
        workingDir = System.Reflection.Assembly.GetExecutingAssembly.Location
        Dim f As System.IO.FileInfo
        f = New System.IO.FileInfo(workingDir)
        txtProgDir.Text = f.DirectoryName

    End Sub
End Class
