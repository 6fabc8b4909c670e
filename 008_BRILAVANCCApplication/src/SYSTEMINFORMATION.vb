''' <summary>
''' Shows the folder the running program was loaded from and lists its companion assemblies each
''' time the form loads. Both buttons only hide the form, so it can be shown again and reloaded.
''' </summary>
Public Class SYSTEMINFORMATION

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
        ' Location is the full path of the executing file, so the DirectoryName read below drops
        ' the file name and gives the folder it sits in.
        workingDir = System.Reflection.Assembly.GetExecutingAssembly.Location
        Dim f As System.IO.FileInfo
        f = New System.IO.FileInfo(workingDir)
        txtProgDir.Text = f.DirectoryName
        ' The program's assemblies, each with its version, or "No" when its file is absent.
        lvApplications.Items.Clear()
        For Each assemblyFile As String In {"BRILAVAN.QBWrapper.exe", "BRILAVAN.CCApplication.dll", "BRILAVAN.CommonClasses.dll", "BRILAVAN.QBLayer.dll",
                                            "BRILAVAN.Companyid.dll", "BRILAVAN.USAePay.dll", "BRILAVAN.IPCommerce.dll", "BRILAVAN.Register.exe", "Interop.QBFC8.dll"}
            Dim assemblyPath As String = System.IO.Path.Combine(f.DirectoryName, assemblyFile)
            Dim exists As Boolean = System.IO.File.Exists(assemblyPath)
            ' Each row has three columns: the name without extension, the version read from the
            ' file's assembly metadata, and Yes or No; GetAssemblyName is only called when the
            ' file exists.
            lvApplications.Items.Add(New ListViewItem(New String() {System.IO.Path.GetFileNameWithoutExtension(assemblyFile),
                If(exists, System.Reflection.AssemblyName.GetAssemblyName(assemblyPath).Version.ToString(), String.Empty), If(exists, "Yes", "No")}))
        Next

    End Sub
End Class
