''' <summary>
''' Information box that stays above other windows; the designer gives it a fixed border, no
''' maximize box and a centre-screen start.
''' </summary>
Public Class ShowInfoMessage

    Public WriteOnly Property setMsg() As String
        Set(ByVal value As String)
            lblMsg.Text = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Activate()
        Focus()
        Me.TopMost = True
        Me.BringToFront()

    End Sub

    Public Sub New(ByVal title As String, ByVal msg As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = title
        setMsg = msg
        Activate()
        Focus()
        Me.TopMost = True
        Me.BringToFront()

    End Sub

    Private Sub btnOk_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Repeats the constructor's activation steps once the window has loaded, so it is raised and
    ''' focused again when shown.
    ''' </summary>
    Private Sub ShowInfoMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Activate()
        Focus()
        Me.TopMost = True
        Me.BringToFront()

    End Sub
End Class
