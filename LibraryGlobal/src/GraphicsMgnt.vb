Imports System.Runtime.InteropServices

Public Module GraphicsMgnt

	Private Const InfoLabel As String = "GraphicMgnt"

	''' <summary>
	''' Field order and types follow the native icon-information structure that GetIconInfo fills
	''' in, so they must stay in this sequence for the marshalled layout to line up.
	''' </summary>
	Private Structure ICONINFO
		Public fIcon As Boolean ' Specifies whether this structure defines an icon or a cursor. A value of TRUE specifies 
		Public xHotspot As Int32 ' Specifies the x-coordinate of a cursor's hot spot. If this structure defines an icon, the hot 
		Public yHotspot As Int32 ' Specifies the y-coordinate of the cursor's hot spot. If this structure defines an icon, the hot 
		Public hbmMask As IntPtr ' (HBITMAP) Specifies the icon bitmask bitmap. If this structure defines a black and white icon, 
		Public hbmColor As IntPtr ' (HBITMAP) Handle to the icon color bitmap. This member can be optional if this 
	End Structure

	''' <summary>
	''' Fakes transparency by hiding the control, letting the form repaint, copying the screen
	''' pixels under the control's area and setting that capture as its background image; any
	''' failure is logged through addError and swallowed.
	''' </summary>
	Public Sub SetBackgroundTransparent(ByRef theCtl As Control, theForm As System.Windows.Forms.Form)
		Try
			If theCtl Is Nothing Or theForm Is Nothing Then Exit Sub

			' Half the gap between outer and client width is taken as the border thickness per
			' side, e.g. width 816 and client width 800 give 8; the division result is rounded
			' back to Integer.
			Dim offset As Integer = (theForm.Width - theForm.ClientRectangle.Width) / 2
			Dim frmH As Integer = theForm.Height - 2 * offset
			Dim posX As Integer = theForm.Left + offset + theCtl.Left
			' Outer height minus both borders minus client height leaves the caption height, e.g.
			' height 639, offset 8 gives frmH 623, and client height 600 adds 23 to Top; the
			' control's Left and Top are client coordinates, so this matches the screen only when
			' the form is its direct parent.
			Dim posY As Integer = theForm.Top + (frmH - theForm.ClientRectangle.Height) + offset + theCtl.Top

			theCtl.Visible = False
			' Processing pending messages lets the area behind the now hidden control repaint
			' before capture, otherwise the control itself would be copied.
			Application.DoEvents()
			Dim btmCap As Bitmap = New Bitmap(theCtl.Width, theCtl.Height)
			Dim g As Graphics = Graphics.FromImage(btmCap)
			' Copies live screen pixels, so any window overlapping the form at this moment ends up
			' in the background.
			g.CopyFromScreen(posX, posY, 0, 0, btmCap.Size)
			g.Dispose()
			' No layout keeps the capture at the top-left, unscaled, matching the size it was
			' taken at.
			theCtl.BackgroundImageLayout = ImageLayout.None
			theCtl.BackgroundImage = btmCap
			theCtl.Visible = True
			Application.DoEvents()
		Catch ex As Exception
			addError(InfoLabel & "- Setting control background transparent operation failed." & "|" & ex.Message, False, False)
			Exit Sub
		End Try
	End Sub

	''' <summary>
	''' Keeps per-pixel transparency by reading the icon's color bitmap directly, returning it as
	''' ARGB only when some pixel is partly transparent, and otherwise falling back to
	''' Icon.ToBitmap.
	''' </summary>
	Private Function IconToAlphaBitmap(ico As Icon) As Bitmap
		Dim ii As New ICONINFO()
		GetIconInfo(ico.Handle, ii)

		Dim bmp As Bitmap = Bitmap.FromHbitmap(ii.hbmColor)

		' GetIconInfo hands back bitmap handles the caller owns, so both are deleted once
		' FromHbitmap has copied the color one.
		DeleteObject(ii.hbmColor)
		DeleteObject(ii.hbmMask)

		' Below 32 bits per pixel there is no alpha channel worth keeping.
		If (Image.GetPixelFormatSize(bmp.PixelFormat) < 32) Then
			bmp.Dispose()
			Return ico.ToBitmap()
		End If

		Dim bmpData As System.Drawing.Imaging.BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), System.Drawing.Imaging.ImageLockMode.[ReadOnly], bmp.PixelFormat)
		' dst reinterprets the locked pixel buffer as ARGB without copying it.
		Dim dst As New Bitmap(bmpData.Width, bmpData.Height, bmpData.Stride, System.Drawing.Imaging.PixelFormat.Format32bppArgb, bmpData.Scan0)

		Dim IsAlpha As Boolean = False
		For yy As Integer = 0 To bmpData.Height - 1
			For xx As Integer = 0 To bmpData.Width - 1
				' Each pixel is 4 bytes, so column xx of row yy sits at Stride * yy + 4 * xx.
				Dim p As Color = Color.FromArgb(Marshal.ReadInt32(bmpData.Scan0, bmpData.Stride * yy + 4 * xx))
				' Only partial alpha counts, e.g. 128 sets the flag, while 0 or 255 alone does
				' not.
				If p.A > 0 And p.A < 255 Then
					IsAlpha = True
					Exit For
				End If
			Next
			If IsAlpha Then Exit For
		Next

		Dim result As Bitmap = Nothing
		' The copy gives an independent bitmap, needed because dst points into bmp's memory, which
		' is unlocked and disposed next.
		If IsAlpha Then result = New Bitmap(dst)
		dst.Dispose()
		bmp.UnlockBits(bmpData)
		bmp.Dispose()

		If result IsNot Nothing Then Return result
		Return ico.ToBitmap()
	End Function

	''' <summary>
	''' Renders the picture box at its current size and saves it in a format chosen
	''' case-insensitively by extension, e.g. "Shot.JPEG" gives Jpeg; unknown extensions fall back
	''' to BMP.
	''' </summary>
	Public Sub SaveImage(ByVal pb As PictureBox, ByVal sFile As String)

		Dim bmp As New Bitmap(pb.Width, pb.Height)
		Dim g As Graphics = Graphics.FromImage(bmp)
		Dim pea As New PaintEventArgs(g, New Rectangle(Point.Empty, bmp.Size))
		pb.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))

		Dim ifm As Imaging.ImageFormat
		Dim sLower As String = sFile.ToLower
		If sLower.EndsWith(".emf") Then
			ifm = Imaging.ImageFormat.Emf
		ElseIf sLower.EndsWith(".exif") Then
			ifm = Imaging.ImageFormat.Exif
		ElseIf sLower.EndsWith(".gif") Then
			ifm = Imaging.ImageFormat.Gif
		ElseIf sLower.EndsWith(".jpg") OrElse sLower.EndsWith(".jpeg") Then
			ifm = Imaging.ImageFormat.Jpeg
		ElseIf sLower.EndsWith(".png") Then
			ifm = Imaging.ImageFormat.Png
		ElseIf sLower.EndsWith(".tiff") OrElse sLower.EndsWith(".tif") Then
			ifm = Imaging.ImageFormat.Tiff
		ElseIf sLower.EndsWith(".wmf") Then
			ifm = Imaging.ImageFormat.Wmf
		Else
			ifm = Imaging.ImageFormat.Bmp
		End If
		bmp.Save(sFile, ifm)

		g.Dispose()
		bmp.Dispose()
		pea.Dispose()

	End Sub
	Public Class ThumbnailOfFile

		Private _ImagePath As String = Nothing
		Public Property ImagePath() As String
			Get
				Return _ImagePath
			End Get
			Set(ByVal value As String)
				_ImagePath = value
			End Set
		End Property

		''' <summary>
		''' ImagePath is set only if the file exists, so for a missing file it stays Nothing and
		''' GetThumbnail returns Nothing.
		''' </summary>
		Public Sub New(ByVal theImage As String)
			Try
				If IO.File.Exists(theImage) Then
					ImagePath = theImage
				End If
			Catch ex As Exception
				addError("Thumb- new object|" & ex.Message, False, False)
			End Try
		End Sub
		''' <summary>
		''' Loads the file and returns a fixed 32 by 32 thumbnail; the source bitmap is disposed by
		''' Using, and errors are logged with Nothing returned.
		''' </summary>
		Public Function GetThumbnail() As Image
			Dim objThumbnail As Image = Nothing
			Dim getThumbnailImageAbortCallback As System.Drawing.Image.GetThumbnailImageAbort = Nothing
			Try
				If IO.File.Exists(ImagePath) Then
					getThumbnailImageAbortCallback = New System.Drawing.Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
					Using myBitmap As Bitmap = New Bitmap(ImagePath)
						objThumbnail = myBitmap.GetThumbnailImage(32, 32, getThumbnailImageAbortCallback, IntPtr.Zero)
					End Using
				End If
			Catch ex As Exception
				addError("Thumb- getting: " & ImagePath & "|" & ex.Message, False, False)
			Finally
				getThumbnailImageAbortCallback = Nothing
			End Try
			GetThumbnail = objThumbnail
		End Function
		''' <summary>
		''' Required by GetThumbnailImage; returning False never requests an abort.
		''' </summary>
		Public Function ThumbnailCallback() As Boolean
			ThumbnailCallback = False
		End Function
	End Class

#Region "Imlage list to icon"

	''' <summary>
	''' Always draws in the enabled state; errors are logged rather than raised.
	''' </summary>
	Public Sub ImageListDraw(imageList As ImageList, imageIndex As Integer, graphics As Graphics, location As Point)
		Try
			ImageListDraw(imageList, imageIndex, graphics, location, True, Color.Empty)
		Catch ex As Exception
			addError(InfoLabel & "- drawing image list icon operation failed: " & imageIndex & "|" & ex.Message, False, False)
		End Try
	End Sub


	<System.Runtime.InteropServices.DllImport("comctl32.dll")>
	Private Function ImageList_GetIcon(ByVal himl As IntPtr, ByVal i As Integer, ByVal diFlags As Integer) As IntPtr
	End Function

	<DllImport("gdi32.dll", SetLastError:=True)>
	Private Function DeleteObject(hObject As IntPtr) As Boolean
	End Function
	<System.Runtime.InteropServices.DllImport("user32.dll")>
	Private Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
	End Function
	<DllImport("user32.dll")>
	Private Function GetIconInfo(hIcon As IntPtr, ByRef piconinfo As ICONINFO) As Boolean
	End Function

	Private Sub ImageListDraw(imageList As ImageList, imageIndex As Integer, graphics As Graphics, location As Point, enabled As Boolean, backColor As Color)

		' Out-of-range indices draw nothing, e.g. with 5 images both 5 and -1 return here.
		If (imageIndex > (imageList.Images.Count - 1)) OrElse (imageIndex < 0) Then
			Return
		End If

		Dim bitmap As Bitmap
		' The returned icon handle is not owned by the Icon wrapper, which is why DestroyIcon is
		' called separately after drawing.
		Dim iconHandle As IntPtr = ImageList_GetIcon(imageList.Handle, imageIndex, 0)
		Dim icon As Icon = Icon.FromHandle(iconHandle)
		bitmap = IconToAlphaBitmap(icon)
		If enabled Then
			graphics.DrawImage(bitmap, location.X, location.Y)
		Else
			' Draws a grayed version over backColor; reachable only from this overload's callers
			' passing enabled False.
			ControlPaint.DrawImageDisabled(graphics, bitmap, location.X, location.Y, backColor)
		End If
		DestroyIcon(iconHandle)
		icon.Dispose()
		bitmap.Dispose()

	End Sub

#End Region

End Module
