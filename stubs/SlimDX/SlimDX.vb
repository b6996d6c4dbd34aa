' A stand-in for SlimDX, which wraps Direct3D 9 and is not to be had here. It holds only the members
' that the editor's Renderer calls, and draws with System.Drawing instead of the graphics card: the
' device keeps a frame the size of its control, sprites and lines are drawn into that frame, and
' Present shows the frame on the control.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Namespace Global.SlimDX
    Public Structure Vector2
        Public X As Single
        Public Y As Single

        Public Sub New(ByVal x As Single, ByVal y As Single)
            Me.X = x
            Me.Y = y
        End Sub
    End Structure

    Public Structure Vector3
        Public X As Single
        Public Y As Single
        Public Z As Single

        Public Sub New(ByVal x As Single, ByVal y As Single, ByVal z As Single)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub
    End Structure
End Namespace

Namespace Global.SlimDX.Direct3D9
    Public Class Direct3D
    End Class

    Public Enum DeviceType
        Hardware = 1
        Reference = 2
        Software = 3
    End Enum

    <Flags()> Public Enum CreateFlags
        None = 0
        SoftwareVertexProcessing = &H20
        HardwareVertexProcessing = &H40
    End Enum

    <Flags()> Public Enum ClearFlags
        None = 0
        Target = 1
        ZBuffer = 2
        Stencil = 4
    End Enum

    <Flags()> Public Enum SpriteFlags
        None = 0
        AlphaBlend = &H10
    End Enum

    Public Class PresentParameters
    End Class

    Public Class Device
        Friend ReadOnly Control As Control
        Friend Frame As Bitmap

        Public Sub New(ByVal direct3D As Direct3D, ByVal adapter As Integer, ByVal deviceType As DeviceType, ByVal controlHandle As IntPtr, ByVal createFlags As CreateFlags, ByVal presentParameters As PresentParameters)
            Control = Control.FromHandle(controlHandle)
        End Sub

        ''' <summary>
        ''' Starts a new frame the size of the control, filled with the colour.
        ''' </summary>
        Public Sub Clear(ByVal flags As ClearFlags, ByVal color As Color, ByVal zdepth As Single, ByVal stencil As Integer)
            Dim size As Size = Control.ClientSize
            If Frame Is Nothing OrElse Frame.Size <> size Then
                If Frame IsNot Nothing Then Frame.Dispose()
                Frame = New Bitmap(Math.Max(size.Width, 1), Math.Max(size.Height, 1))
            End If
            If (flags And ClearFlags.Target) <> 0 Then
                Using g As Graphics = Graphics.FromImage(Frame)
                    g.Clear(color)
                End Using
            End If
        End Sub

        Public Sub BeginScene()
        End Sub

        Public Sub EndScene()
        End Sub

        ''' <summary>
        ''' Shows the frame on the control.
        ''' </summary>
        Public Sub Present()
            Using g As Graphics = Control.CreateGraphics()
                g.DrawImageUnscaled(Frame, 0, 0)
            End Using
        End Sub
    End Class

    Public Class Texture
        Friend ReadOnly Image As Bitmap

        Private Sub New(ByVal image As Bitmap)
            Me.Image = image
        End Sub

        Public Shared Function FromFile(ByVal device As Device, ByVal fileName As String) As Texture
            Return New Texture(New Bitmap(fileName))
        End Function
    End Class

    Public Class Sprite
        Private ReadOnly device As Device
        Private g As Graphics

        Public Sub New(ByVal device As Device)
            Me.device = device
        End Sub

        Public Sub Begin(ByVal flags As SpriteFlags)
            g = Graphics.FromImage(device.Frame)
            g.CompositingMode = If((flags And SpriteFlags.AlphaBlend) <> 0, Drawing2D.CompositingMode.SourceOver, Drawing2D.CompositingMode.SourceCopy)
        End Sub

        ''' <summary>
        ''' Copies the source rectangle of the texture so that its center lands on the position, with
        ''' its colours multiplied by the colour.
        ''' </summary>
        Public Sub Draw(ByVal texture As Texture, ByVal sourceRectangle As Rectangle, ByVal center As Vector3, ByVal position As Vector3, ByVal color As Color)
            Dim tint As New ColorMatrix()
            tint.Matrix00 = color.R / 255.0F
            tint.Matrix11 = color.G / 255.0F
            tint.Matrix22 = color.B / 255.0F
            tint.Matrix33 = color.A / 255.0F
            Using attributes As New ImageAttributes()
                attributes.SetColorMatrix(tint)
                Dim target As New Rectangle(CInt(position.X - center.X), CInt(position.Y - center.Y), sourceRectangle.Width, sourceRectangle.Height)
                g.DrawImage(texture.Image, target, sourceRectangle.X, sourceRectangle.Y, sourceRectangle.Width, sourceRectangle.Height, GraphicsUnit.Pixel, attributes)
            End Using
        End Sub

        Public Sub [End]()
            g.Dispose()
        End Sub
    End Class

    Public Class Line
        Private ReadOnly device As Device
        Private g As Graphics

        Public Sub New(ByVal device As Device)
            Me.device = device
        End Sub

        Public Sub Begin()
            g = Graphics.FromImage(device.Frame)
        End Sub

        ''' <summary>
        ''' Draws a one pixel line through the points.
        ''' </summary>
        Public Sub Draw(ByVal vertexList As Vector2(), ByVal color As Color)
            Dim points(vertexList.Length - 1) As PointF
            For i As Integer = 0 To vertexList.Length - 1
                points(i) = New PointF(vertexList(i).X, vertexList(i).Y)
            Next
            Using pen As New Pen(color)
                g.DrawLines(pen, points)
            End Using
        End Sub

        Public Sub [End]()
            g.Dispose()
        End Sub
    End Class
End Namespace
