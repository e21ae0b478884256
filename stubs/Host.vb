' Stands in for the host program: it opens the FITS image named on its command line, shows it one
' screen pixel to one image pixel, lets the user drag a selection rectangle on it and calls the
' plug-in's entry.

Public Class HostWindow
    Inherits Form

    Private App As Application
    Private Picture As Bitmap
    Private DragStart As Point

    Public Shared Sub Main(ByVal Args() As String)
        Dim App As New Application
        If Args.Length > 0 Then App.CurrentDocument = New Document(Args(0))
        System.Windows.Forms.Application.Run(New HostWindow(App))
    End Sub

    Public Sub New(ByVal App As Application)
        Me.App = App
        Text = "Host"
        DoubleBuffered = True
        If App.CurrentDocument Is Nothing Then Return
        ' Grey levels run from the image's lowest value (black) to its highest (white).
        Dim Pixels(,) As Double = App.CurrentDocument.Pixels
        Dim Low As Double = Pixels.Cast(Of Double).Min, High As Double = Pixels.Cast(Of Double).Max
        Picture = New Bitmap(Pixels.GetLength(0), Pixels.GetLength(1))
        For Y As Integer = 0 To Picture.Height - 1
            For X As Integer = 0 To Picture.Width - 1
                Dim Grey As Integer = If(High > Low, 255 * (Pixels(X, Y) - Low) / (High - Low), 0)
                Picture.SetPixel(X, Y, Color.FromArgb(Grey, Grey, Grey))
            Next
        Next
        ClientSize = Picture.Size
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        CreateObject("ExposurePlanner.PlugIn").Run(App)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        DragStart = e.Location
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then SelectTo(e.Location)
    End Sub

    ''' <summary>
    ''' The rectangle from where the drag started to P, inside the image, becomes the selection.
    ''' </summary>
    Private Sub SelectTo(ByVal P As Point)
        If Picture Is Nothing Then Return
        Dim Area As Rectangle = Rectangle.FromLTRB(Math.Min(DragStart.X, P.X), Math.Min(DragStart.Y, P.Y), Math.Max(DragStart.X, P.X), Math.Max(DragStart.Y, P.Y))
        Area.Intersect(New Rectangle(Point.Empty, Picture.Size))
        If Area.Width = 0 OrElse Area.Height = 0 Then Area = Rectangle.Empty
        App.CurrentDocument.Selection = Area
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Picture Is Nothing Then Return
        e.Graphics.DrawImageUnscaled(Picture, 0, 0)
        e.Graphics.DrawRectangle(Pens.Red, App.CurrentDocument.Selection)
    End Sub
End Class
