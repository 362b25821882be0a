''' <summary>
''' Help > Help Info: shows the text of the user guide, read-only and scrollable. FormL shows the
''' licence the same way. The file is read when the form loads.
''' </summary>
Public Class FormH
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Private fnam As String

    Public Sub New()
        Me.New("Chan88-user_guide.txt", "Channel 88 Help Info")
    End Sub

    Protected Sub New(ByVal fnam As String, ByVal title As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.fnam = fnam
        Me.Text = title
    End Sub

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.TabIndex = 0
        '
        'FormH
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 400)
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "FormH"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Private Sub FormH_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = System.IO.File.ReadAllText(fnam)
    End Sub

End Class
