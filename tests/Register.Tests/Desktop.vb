Imports System.Reflection

' What a person does around the forms under test: clicks and types, answers the message boxes the
' code opens (their text is noted in Dialogs) and steps through a modal window when it shows; and
' a company of the QuickBooks stand-in of the test's own.
Public Module Desktop
    Public ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Dialogs As New List(Of String)

    Public Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Public Sub Click(form As Form, name As String)
        Dim control = form.Controls.Find(name, True)(0)
        If TypeOf control Is RadioButton Then CType(control, RadioButton).PerformClick() Else CType(control, Button).PerformClick()
    End Sub

    Public Sub Type(form As Form, name As String, text As String)
        form.Controls.Find(name, True)(0).Text = text
    End Sub

    ' Runs work; a message box is answered with its button named answer (else its first), and each
    ' other window that shows is handed once to drive. Two timers: Mono does not re-enter a timer's
    ' tick, and drive may open message boxes.
    Public Sub Answering(work As Action, Optional drive As Action(Of Form) = Nothing, Optional answer As String = "Yes")
        Dim seen As New HashSet(Of Form)
        Dim shown = Function(box As Boolean) Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso (f.GetType().Name = "MessageBoxForm") = box AndAlso seen.Add(f)).ToList()
        Dim boxes As New Timer() With {.Interval = 50}
        Dim windows As New Timer() With {.Interval = 50}
        AddHandler boxes.Tick,
            Sub()
                For Each box In shown(True)
                    Dialogs.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                    Dim buttons = box.Controls.OfType(Of Button)().ToList()
                    Dim button = If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer), buttons.First())
                    button.PerformClick()
                Next
            End Sub
        AddHandler windows.Tick, Sub() If drive IsNot Nothing Then shown(False).ForEach(drive)
        boxes.Start()
        windows.Start()
        Try
            work()
        Finally
            boxes.Dispose()
            windows.Dispose()
        End Try
    End Sub

    Public Sub WaitFor(condition As Func(Of Boolean))
        Dim deadline = Date.Now.AddSeconds(60)
        While Not condition() AndAlso Date.Now < deadline
            Threading.Thread.Sleep(200)
            Application.DoEvents()
        End While
        Assert.True(condition())
    End Sub

    ' Ends the processes this test process started (the wrapper a .bat file ran waits on its closing
    ' message box), by their ids.
    Public Sub EndChildren()
        Dim own = Process.GetCurrentProcess().Id.ToString()
        For Each folder In Directory.GetDirectories("/proc")
            Try
                Dim stat = File.ReadAllText(folder & "/stat")
                If stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)(1) = own Then Process.GetProcessById(CInt(Path.GetFileName(folder))).Kill()
            Catch ex As Exception
            End Try
        Next
    End Sub
End Module

''' <summary>A fresh copy of the sample company, open in QuickBooks (QB_COMPANY_FILE).</summary>
Public Class Company
    Implements IDisposable

    Public ReadOnly Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "company-" & Guid.NewGuid().ToString("N") & ".xml")

    Public Sub New(Optional name As String = Nothing)
        Dim file = XElement.Load(IO.Path.Combine(Bin, "SampleCompany.xml"))
        If name IsNot Nothing Then file.Element("CompanyRet").SetElementValue("CompanyName", name)
        file.Save(Path)
        Environment.SetEnvironmentVariable("QB_COMPANY_FILE", Path)
    End Sub

    Public Function Records(kind As String) As List(Of XElement)
        Return XElement.Load(Path).Descendants(kind).ToList()
    End Function

    Public Function Subscribers() As List(Of String)
        Return Records("SubscriberID").Select(Function(s) s.Value).ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Path)
    End Sub
End Class
