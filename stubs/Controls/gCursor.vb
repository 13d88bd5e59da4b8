' Stand-in for gCursorLib.gCursor (third-party drag cursor): draws a dragged item's text into a box and makes a cursor of it.

Namespace gCursorLib
    Public Class gCursor
        Public Enum eTextAutoFit
            None
            HeightWidth
        End Enum
        Public Enum eType
            Block
        End Enum
        Public Enum eTextFade
            Solid
        End Enum
        Public Enum eEffect
            eCopy
            eMove
        End Enum

        ''' <summary>Shadow settings for the cursor text.</summary>
        Public Class Shadower
            Public Property Font As Font
            Public Property Blur As Single
            Public Property ShadowTransp As Short = 128
            Public Property Offset As SizeF = New SizeF(1, 1)
            Public Sub OffsetXY(d As Single)
                Offset = New SizeF(d, d)
            End Sub
        End Class

        Private ReadOnly _text As String
        Private ReadOnly _boxW, _boxH, _imgW, _imgH, _maxW, _maxH As Integer
        Private _image As Bitmap
        Private _cursors As New Dictionary(Of eEffect, Cursor)

        Public Property gFont As Font = SystemFonts.DefaultFont
        Public Property gTextAutoFit As eTextAutoFit = eTextAutoFit.HeightWidth
        Public Property gHotSpot As ContentAlignment = ContentAlignment.MiddleLeft
        Public Property gTextMultiline As Boolean
        Public Property gTextAlignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property gTextColor As Color = Color.Black
        Public Property gTextShadower As New Shadower
        Public Property gTextShadowColor As Color = Color.Gray
        Public Property gTextBoxColor As Color = Color.White
        Public Property gTextBorderColor As Color = Color.Black
        Public Property gImageBorderColor As Color = Color.Black
        Public Property gImageBoxColor As Color = Color.White
        Public Property gShowTextBox As Boolean = True
        Public Property gBlackBitBack As Boolean
        Public Property gShowImageBox As Boolean
        Public Property gBoxShadow As Boolean
        Public Property gTextShadow As Boolean
        Public Property gTextFade As eTextFade = eTextFade.Solid
        Public Property gEffect As eEffect = eEffect.eMove

        ''' <summary>item: the dragged object (a TreeNode's Text is shown); then text box width/height, spare, box transparency,
        ''' image box width/height and the largest cursor width/height, in pixels.</summary>
        Public Sub New(item As Object, boxWidth As Short, boxHeight As Short, spare As Short, transparency As Short,
                       imageWidth As Short, imageHeight As Short, maxWidth As Short, maxHeight As Short)
            Dim node = TryCast(item, TreeNode)
            _text = If(node IsNot Nothing, node.Text, If(item Is Nothing, "", item.ToString()))
            _boxW = boxWidth : _boxH = boxHeight : _imgW = imageWidth : _imgH = imageHeight
            _maxW = Math.Max(maxWidth, boxWidth + imageWidth) : _maxH = Math.Max(maxHeight, boxHeight)
        End Sub

        ''' <summary>Draws the cursor image: an effect box (+ for copy, arrow for move) beside the text box.</summary>
        Public Sub MakeCursor(Optional redraw As Boolean = True)
            If _image IsNot Nothing AndAlso Not redraw Then Return
            Dim sz As SizeF
            Using g0 = Graphics.FromImage(New Bitmap(1, 1))
                sz = g0.MeasureString(_text, gFont)
            End Using
            Dim w = _boxW, h = _boxH
            If gTextAutoFit = eTextAutoFit.HeightWidth Then w = CInt(Math.Ceiling(sz.Width)) + 6 : h = Math.Max(CInt(Math.Ceiling(sz.Height)) + 4, _imgH)
            w = Math.Min(w, _maxW - _imgW) : h = Math.Min(h, _maxH)
            _image = New Bitmap(_imgW + w + 2, h + 2)
            Using g = Graphics.FromImage(_image)
                g.Clear(If(gBlackBitBack, Color.Black, Color.Transparent))
                If gBlackBitBack Then _image.MakeTransparent(Color.Black)
                If gShowImageBox Then
                    Using b As New SolidBrush(gImageBoxColor), p As New Pen(gImageBorderColor) : g.FillRectangle(b, 0, 0, _imgW - 1, _imgH - 1) : g.DrawRectangle(p, 0, 0, _imgW - 1, _imgH - 1) : End Using
                End If
                Dim r As New Rectangle(_imgW, 0, w, h)
                If gShowTextBox Then
                    If gBoxShadow Then Using b As New SolidBrush(Color.FromArgb(gTextShadower.ShadowTransp, gTextShadowColor)) : g.FillRectangle(b, r.X + 2, r.Y + 2, r.Width, r.Height) : End Using
                    Using b As New SolidBrush(gTextBoxColor), p As New Pen(gTextBorderColor) : g.FillRectangle(b, r) : g.DrawRectangle(p, r) : End Using
                End If
                Dim v = CInt(gTextAlignment), row = If(v < 16, 0, If(v < 256, 1, 2)), cb = v >> (4 * row)
                Dim fmt As New StringFormat With {.LineAlignment = CType(row, StringAlignment), .Alignment = If(cb = 1, StringAlignment.Near, If(cb = 2, StringAlignment.Center, StringAlignment.Far))}
                If Not gTextMultiline Then fmt.FormatFlags = StringFormatFlags.NoWrap
                If gTextShadow Then Using b As New SolidBrush(Color.FromArgb(gTextShadower.ShadowTransp, gTextShadowColor)) : g.DrawString(_text, If(gTextShadower.Font, gFont), b, New RectangleF(r.X + gTextShadower.Offset.Width, r.Y + gTextShadower.Offset.Height, r.Width, r.Height), fmt) : End Using
                Using b As New SolidBrush(gTextColor) : g.DrawString(_text, gFont, b, r, fmt) : End Using
            End Using
            _cursors.Clear()
        End Sub

        ''' <summary>The cursor for the current gEffect, made from the drawn image (the default cursor if no image can be turned into one).</summary>
        Public ReadOnly Property gCursor As Cursor
            Get
                If _image Is Nothing Then MakeCursor(True)
                Dim c As Cursor = Nothing
                If _cursors.TryGetValue(gEffect, c) Then Return c
                Try
                    Using bmp As New Bitmap(_image)
                        Using g = Graphics.FromImage(bmp), p As New Pen(gTextColor, 2)
                            Dim m = Math.Min(_imgW, _imgH) \ 2
                            If gEffect = eEffect.eCopy Then g.DrawLine(p, m \ 2, m, m + m \ 2, m) : g.DrawLine(p, m, m \ 2, m, m + m \ 2)
                            If gEffect = eEffect.eMove Then g.DrawLine(p, 1, 1, m, m) : g.DrawLine(p, 1, 1, m, 1) : g.DrawLine(p, 1, 1, 1, m)
                        End Using
                        c = New Cursor(bmp.GetHicon())
                    End Using
                Catch
                    c = If(gEffect = eEffect.eCopy, Cursors.Hand, Cursors.Default)
                End Try
                _cursors(gEffect) = c
                Return c
            End Get
        End Property
    End Class
End Namespace
