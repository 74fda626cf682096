' Creates the shared Party, Drawing and Battle and starts the first turn on load. Each click on
' the picture box becomes a move, followed by a repaint.
Partial Public Class Form1

    ''' <summary>
    ''' Field initializers run in order, so partys exists before Drawing and Battle receive it.
    ''' </summary>
    Dim partys As New Party
    Dim mouse_p As Point
    Dim drawings As New Drawing(partys)
    Dim battles As New Battle(partys, drawings)

#Region " コード"

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        AddHandler Me.Load, AddressOf Form1_Load
    End Sub

    <STAThread()> Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New Form1)
    End Sub 'Main

#End Region

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The first turn is chosen; from then on a click can act.
        battles.turn_start()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Cursor.Position is in screen coordinates; PointToClient makes them relative to the
        ' picture box.
        mouse_p = PictureBox1.PointToClient(Cursor.Position)
        battles.click_point(mouse_p.X, mouse_p.Y)
        PictureBox1.Invalidate()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        drawings.Draw_Graphics(e.Graphics)
        PictureBox1.Invalidate()
    End Sub


End Class
