' Converts form objects into 1-bit IMG data and writes it to disk. SaveImageData2 collects every
' picture box with field type 0 and every text box drawn with a Windows font into one ".fim" file,
' and SaveImageData3 writes a single picture object to a named file. Both turn each object into a
' device-independent bitmap a quarter the size of its rectangle, then call ConvertDibToImg, which
' runs the native RGB-to-CMYK conversion, error diffusion and IMG encoding. ConvertDibToImg leaves
' its output in the shared ImgHd and BuffOut2, so the caller must write them out before the next
' conversion replaces them.
Option Strict Off
Option Explicit On

Imports System.Drawing

Module modPrint2
	
	''' <summary>
	''' Read from Formula.bin with FileGet, using Len(CLibFormula) as the record length, so its
	''' layout follows the VBFixedArray sizes in CLib_Formuladata.
	''' </summary>
	Public CLibFormula As CLib_Formuladata
	''' <summary>
	''' Filled by CreateIMG. Callers write it ahead of each image's data and advance the file
	''' position by 256 bytes.
	''' </summary>
	Public ImgHd(256) As Byte
	Public EDParameter As CLib_EDParam
	
	''' <summary>
	''' Work buffers that ConvertDibToImg reallocates on every call. BuffOut2 is the one that
	''' outlives the call, holding the encoded image until the caller has written it.
	''' </summary>
	Public BuffRGB() As Byte
	Public BuffCMYK() As Byte
	Public BuffOut1() As Byte
	Public BuffOut2() As Byte
	Public EDErrorBuf() As Byte
	
	Declare Function BitBlt Lib "gdi32" (ByVal hDC As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
	
	
	Declare Function CreateCompatibleBitmap Lib "gdi32" (ByVal hDC As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Integer
	''' <summary>
	''' Callers release DIB handles returned here with GlobalFree once they are finished with them.
	''' </summary>
	Declare Function DibFromBitmap Lib "CFTAPIMG.DLL" (ByVal hbm As Integer, ByVal bComp As Integer) As Integer
	
	Declare Function DibToRGB Lib "CFTAPIMG.DLL" (ByVal hDib As Integer, ByRef rgbBuff As Byte) As Integer

	Declare Function CreateIMG Lib "CFTAPIMG.DLL" (ByRef ImgHd As Byte, ByRef OutBuff2 As Byte, ByRef OutBuff1 As Byte, ByVal lineWidthByte As Short, ByVal lineHeight As Short) As Integer
	Declare Function ConvertDIBFormat Lib "CFTAPIMG.DLL" (ByVal hSrcDIB As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal nbpp As Integer, ByVal bStretch As Integer) As Integer
	
	
	''' <summary>
	''' CLibEDInit prepares the error buffer and must run before CLibED, with the same parameter
	''' bytes and the same buffer.
	''' </summary>
	Declare Function CLibEDInit Lib "CLib.DLL" (ByRef EDParameter As Byte, ByRef EDError As Byte, ByVal lineWidth As Short) As Short
	Declare Function CLibED Lib "CLib.DLL" (ByRef EDParameter As Byte, ByRef EDError As Byte, ByRef cmykbuff As Byte, ByRef OutputBuffer As Byte, ByVal lineWidth As Short, ByVal lineHeight As Short) As Short
	Declare Function CLibCMM Lib "CLib.DLL" (ByRef formulaData As Byte, ByRef rgbBuff As Byte, ByRef cmykbuff As Byte, ByVal lineWidth As Short, ByVal lineHeight As Short) As Short
	Declare Function CLibPD Lib "CLib.DLL" (ByRef PDParameter As Byte, ByVal lineNo As Short, ByRef cmykbuff As Byte, ByRef OutputBuffer As Byte, ByVal lineWidth As Short, ByVal lineHeight As Short) As Short
	
	
	''' <summary>
	''' Makes two passes over the form objects. The first counts eligible objects so that index
	''' space can be reserved after the header. The second converts each object and appends its
	''' data, and the header and index are then rewritten with the actual offsets.
	''' </summary>
	Sub SaveImageData2()
		
		Dim sPath As String
		Dim nOutLen As Integer
		
		Dim y As Integer
		Dim hDibformat As Integer
		Dim i As Integer
		Dim k As Integer
		Dim n As Short
		Dim nimgHeight As Integer
		Dim nBitPerPixel As Short
		Dim imgFileName As String
		
		Dim nLenOutputImage As Integer
		
		Dim nCountImg As Short
		
		Dim myWidth, nBitmap As Integer
		Dim hDib As Integer
		Dim nSwap As Integer
		Dim hBitmap, hDCMem, rtn As Integer
		Dim hOldBmp As Integer
		
		Dim hdc As IntPtr
		Dim cGraphic As Graphics
		Dim hwndTarget As IntPtr
		
		hwndTarget = fMainForm.Picture2.Handle
		
		cGraphic = Graphics.FromHwnd(hwndTarget)
		hdc = cGraphic.GetHdc()
		
		sPath = formDirectory & "\" & "Formula.bin"
		
		FileOpen(1, sPath, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, Len(CLibFormula))
		FileGet(1, CLibFormula, 1)
		FileClose(1)
		
		k = 0
		SaveImgFilename = ""
		nCountImg = 0
		' This count only sizes the reserved index area. Conversions that fail in the second pass
		' lower the final count.
		For n = 0 To formheader.nObject - 1
			Select Case objectindex(n).objtype
				Case ObjectType.PICTUREBOX
					If (objectindex(n).fieldType = 0) Then
						nCountImg = nCountImg + 1
					End If
				Case ObjectType.TEXTBOX
					If obj(objectindex(n).objno).windowsFont = 1 Then nCountImg = nCountImg + 1
			End Select
		Next n
		' When there are no eligible objects, no file is created and SaveImgFilename stays empty.
		If nCountImg = 0 Then cGraphic.ReleaseHdc(hdc) : cGraphic.Dispose() : Exit Sub
		
		' The array then has nCountImg + 1 elements, indices 0 to nCountImg.
		ReDim Preserve imgindex(nCountImg)
		
		imgheader.ID = "P400L IMAGE"
		imgheader.nObject = nCountImg
		
		If CurrentFormFile = "" Then
			imgFileName = "TempImageFile.fim"
		Else
			Dim pos As Integer
			' The image file name is everything before the extension (".fmt" or ".LIF") plus ".fim".
			pos = InStrRev(CurrentFormFile, ".")
			' This relies on the name containing a '.'; for example "Form1.fmt" gives "Form1.fim".
			imgFileName = Left(CurrentFormFile, pos - 1)
			imgFileName = imgFileName & ".fim"
		End If
		
		SaveImgFilename = imgFileName
		sPath = Dir(imgFileName, FileAttribute.Normal)
		' Binary mode does not truncate an existing file, so an older and longer file would
		' otherwise leave trailing bytes behind the new data.
		If Len(sPath) Then Kill((imgFileName))
		
		nOutLen = 1
		On Error GoTo skip
		
		FileOpen(1, imgFileName, OpenMode.Binary, OpenAccess.Write)
		FilePut(1, imgheader, nOutLen)
		nOutLen = nOutLen + Len(imgheader)
		' The first image goes after the header plus room for every counted index entry. For
		' example, with a 20-byte header, 12-byte entries and 3 images, the data starts at
		' position 1 + 20 + 36 = 57.
		nOutLen = nOutLen + Len(imgindex(0)) * nCountImg
		
		i = 0
		
		nCountImg = 0
		' In this pass nCountImg restarts at 0 and serves as the slot of the next index entry to
		' write.
		For n = 0 To formheader.nObject - 1
			
			Select Case objectindex(n).objtype
				Case ObjectType.PICTUREBOX
					If (objectindex(n).fieldType = 0) Then
						y = objectindex(n).objno
						
						' The DIB is a quarter of the object's rectangle, and Int rounds down, so
						' a width of 410 gives 102 pixels.
						myWidth = Int((obj(y).r.Right - obj(y).r.Left) / 4)
						nimgHeight = Int((obj(y).r.Bottom - obj(y).r.Top) / 4)
						nBitmap = obj(y).bmw
						hDib = obj(y).bmh
						' For a non-zero orientation the dimensions are swapped and a rotated copy
						' of the DIB is made. obj(y).hDib is kept, and only the rotated copy is
						' freed afterwards.
						If formheader.printOrientation = 0 Then
							nBitmap = obj(y).bmw
							hDib = obj(y).bmh
							hDibformat = obj(y).hDib
						Else
							nSwap = myWidth
							myWidth = nimgHeight
							nimgHeight = nSwap
							
							nSwap = nBitmap
							nBitmap = hDib
							hDib = nSwap
							
							hDibformat = DIBRotation(obj(y).hDib, 1)
						End If
						
						' Colour depth comes from the screen DC; 16- and 32-bit displays are
						' converted at 24 bits per pixel.
						nBitPerPixel = CShort(GetDeviceCaps(CInt(hdc), BITSPIXEL) * GetDeviceCaps(CInt(hdc), PLANES))
						If (nBitPerPixel = 16) Or (nBitPerPixel = 32) Then
							nBitPerPixel = 24
						End If
						' The last argument stretches the image to myWidth by nimgHeight, whatever
						' the stored bitmap size.
						hDib = ConvertDIBFormat(hDibformat, myWidth, nimgHeight, nBitPerPixel, 1)
						If hDibformat <> 0 And formheader.printOrientation <> 0 Then GlobalFree((hDibformat))
						
						If hDib Then
							' Create IMG File
							nLenOutputImage = ConvertDibToImg(myWidth, nimgHeight, hDib)
							If nLenOutputImage > 0 Then
								
								imgindex(nCountImg).objno = y
								imgindex(nCountImg).fSize = nLenOutputImage + 256
								' The offset is stored zero-based, while FilePut positions start
								' at 1.
								imgindex(nCountImg).fpoint = nOutLen - 1
								
								FilePut(1, ImgHd, nOutLen, False, False)
								nOutLen = nOutLen + 256
								
								FilePut(1, BuffOut2, nOutLen, False, False)
								nOutLen = nOutLen + nLenOutputImage
								
								nCountImg = nCountImg + 1
								
							End If
							' BuffOut2 is released after each object whether or not it was
							' written.
							BuffOut2 = Nothing
							GlobalFree((hDib))
						End If
					End If
				Case ObjectType.TEXTBOX
					If obj(objectindex(n).objno).windowsFont = 1 Then
						
						y = objectindex(n).objno
						myWidth = Int((obj(y).r.Right - obj(y).r.Left) / 4)
						nimgHeight = Int((obj(y).r.Bottom - obj(y).r.Top) / 4)
						
						' The text box is drawn into an off-screen bitmap the size of the
						' quarter-scale rectangle and then captured as a DIB.
						hDCMem = CreateCompatibleDC(CInt(hdc))
						hBitmap = CreateCompatibleBitmap(CInt(hdc), myWidth, nimgHeight)
						
						hOldBmp = SelectObject(hDCMem, hBitmap)
						TextPaintImage(hDCMem, n, True, 4, 4)
						hDib = DibFromBitmap(hBitmap, 0)
						' The previous bitmap is selected back before hBitmap is deleted, because
						' GDI cannot delete a bitmap that is still selected into a DC.
						hOldBmp = SelectObject(hDCMem, hOldBmp)
						DeleteObject((hBitmap))
						rtn = DeleteDC(hDCMem)
						
						nBitmap = 0
						If hDib Then
							If formheader.printOrientation = 0 Then
								nBitmap = hDib
							Else
								nBitmap = myWidth
								myWidth = nimgHeight
								nimgHeight = nBitmap
								
								' The rotated copy replaces the unrotated DIB, which is freed
								' straight away.
								nBitmap = DIBRotation(hDib, 1)
								
								Call GlobalFree(hDib)
							End If
						End If
						' Create IMG File
						If nBitmap <> 0 Then
							nLenOutputImage = ConvertDibToImg(myWidth, nimgHeight, nBitmap)
							If nLenOutputImage > 0 Then
								
								imgindex(nCountImg).objno = y
								imgindex(nCountImg).fSize = nLenOutputImage + 256
								imgindex(nCountImg).fpoint = nOutLen - 1
								
								FilePut(1, ImgHd, nOutLen, False, False)
								nOutLen = nOutLen + 256
								
								FilePut(1, BuffOut2, nOutLen, False, False)
								nOutLen = nOutLen + nLenOutputImage
								
								nCountImg = nCountImg + 1
								
							End If
							BuffOut2 = Nothing
							
							' nBitmap is either the original DIB or the rotated copy, so exactly
							' one handle is freed here.
							GlobalFree(nBitmap)
						End If
					End If
			End Select
		Next n
		
		' The header is written again with the count of images actually written, and the index
		' last, directly after the header, once every offset and size is known.
		imgheader.nObject = nCountImg
		' Written at position 1 over the provisional header, now holding the count of images
		' actually stored.
		FilePut(1, imgheader, 1)
		nOutLen = Len(imgheader) + 1
		' Entries are written only for stored images, so reserved slots for failed conversions
		' stay unwritten.
		For k = 0 To nCountImg - 1
			FilePut(1, imgindex(k), nOutLen)
			nOutLen = nOutLen + Len(imgindex(0))
		Next k
		
		FileClose(1)
		
		If i > 0 Then
			MsgBox((My.Resources.str5120), MsgBoxStyle.Exclamation, appTitle)
		End If
		On Error GoTo 0
		cGraphic.ReleaseHdc(hdc) : cGraphic.Dispose()
		Exit Sub
skip: 
		
		' With no arguments FileClose closes every open file, including file 1.
		FileClose()
		SaveImgFilename = ""
		cGraphic.ReleaseHdc(hdc) : cGraphic.Dispose()
		MsgBox((My.Resources.str5118), MsgBoxStyle.Exclamation, appTitle)
		
	End Sub
	
	''' <summary>
	''' The arrays stay Nothing until Initialize runs. VBFixedArray gives the upper bound that
	''' FileGet uses, so fRgb_k holds 2 elements.
	''' </summary>
	Structure CLib_RgbCmykData
		<VBFixedArray(1)> Dim fRgb_k() As Single
		<VBFixedArray(2)> Dim fWhite_rgb() As Single
		<VBFixedArray(3)> Dim fWhite_point() As Single
		<VBFixedArray(2)> Dim fMax_cmy() As Single
		<VBFixedArray(2)> Dim fIncrease_cmy() As Single
		Dim fRgb_cmy(,,) As Single
		<VBFixedArray(2)> Dim fCmy_cmy() As Single

        Public Sub Initialize()
            ReDim fRgb_k(1)
            ReDim fWhite_rgb(2)
            ReDim fWhite_point(3)
            ReDim fMax_cmy(2)
            ReDim fIncrease_cmy(2)
            ReDim fRgb_cmy(2, 3, 1)
            ReDim fCmy_cmy(2)
        End Sub
	End Structure
	
	''' <summary>
	''' Initialize must run before FileGet so that every nested array has its fixed size.
	''' </summary>
	Structure CLib_Formuladata
		Dim fRgb2Cmyk As CLib_RgbCmykData
		<VBFixedArray(9)> Dim fReserveFloat() As Single
		<VBFixedArray(1)> Dim freserveShort() As Short

        Public Sub Initialize()
            fRgb2Cmyk.Initialize()
            ReDim fReserveFloat(9)
            ReDim freserveShort(1)
        End Sub
	End Structure
	
	Structure CLib_EDInfo
		<VBFixedArray(2)> Dim fdestValue() As Short
		<VBFixedArray(2)> Dim fThreshold() As Short

        Public Sub Initialize()
            ReDim fdestValue(2)
            ReDim fThreshold(2)
        End Sub
	End Structure
	''' <summary>
	''' Each array has four entries, indices 0 to 3. ConvertDibToImg flattens the structure in field
	''' order into the parameter bytes that the library reads.
	''' </summary>
	Structure CLib_EDParam
		<VBFixedArray(3)> Dim fCMYKPixelSize() As Short
		<VBFixedArray(3)> Dim fCMYKLevel() As Short
		<VBFixedArray(3)> Dim fCMYKErrInt() As Short
		<VBFixedArray(3)> Dim EDInfomation() As CLib_EDInfo

        Public Sub Initialize()
            ReDim fCMYKPixelSize(3)
            ReDim fCMYKLevel(3)
            ReDim fCMYKErrInt(3)
            ReDim EDInfomation(3)
        End Sub
	End Structure
	
	Structure rgbBuffer
		Dim fRed As Byte
		Dim fGreen As Byte
		Dim fBlue As Byte
	End Structure
	
	Structure cmykBuffer
		Dim fCyan As Byte
		Dim fMagenta As Byte
		Dim fYellow As Byte
		Dim fBlack As Byte
	End Structure
	
	''' <summary>
	''' Fills every channel with pixel size 1, level 2, error setting 0, destination value 255 and
	''' threshold 128. The arrays, including those inside each EDInfomation entry, must already be
	''' allocated.
	''' </summary>
	Function SetEDParam()
		
		EDParameter.fCMYKPixelSize(0) = 1
		EDParameter.fCMYKPixelSize(1) = 1
		EDParameter.fCMYKPixelSize(2) = 1
		EDParameter.fCMYKPixelSize(3) = 1
		
        EDParameter.fCMYKLevel(0) = 2
        EDParameter.fCMYKLevel(1) = 2
        EDParameter.fCMYKLevel(2) = 2
        EDParameter.fCMYKLevel(3) = 2

        EDParameter.fCMYKErrInt(0) = 0
        EDParameter.fCMYKErrInt(1) = 0
        EDParameter.fCMYKErrInt(2) = 0
        EDParameter.fCMYKErrInt(3) = 0

        EDParameter.EDInfomation(0).fdestValue(0) = 255
        EDParameter.EDInfomation(0).fdestValue(1) = 0
        EDParameter.EDInfomation(0).fdestValue(2) = 0

        EDParameter.EDInfomation(0).fThreshold(0) = 128
        EDParameter.EDInfomation(0).fThreshold(1) = 0
        EDParameter.EDInfomation(0).fThreshold(2) = 0

        EDParameter.EDInfomation(1).fdestValue(0) = 255
        EDParameter.EDInfomation(1).fdestValue(1) = 0
        EDParameter.EDInfomation(1).fdestValue(2) = 0

        EDParameter.EDInfomation(1).fThreshold(0) = 128
        EDParameter.EDInfomation(1).fThreshold(1) = 0
        EDParameter.EDInfomation(1).fThreshold(2) = 0

        EDParameter.EDInfomation(2).fdestValue(0) = 255
        EDParameter.EDInfomation(2).fdestValue(1) = 0
        EDParameter.EDInfomation(2).fdestValue(2) = 0

        EDParameter.EDInfomation(2).fThreshold(0) = 128
        EDParameter.EDInfomation(2).fThreshold(1) = 0
        EDParameter.EDInfomation(2).fThreshold(2) = 0

        EDParameter.EDInfomation(3).fdestValue(0) = 255
        EDParameter.EDInfomation(3).fdestValue(1) = 0
        EDParameter.EDInfomation(3).fdestValue(2) = 0

        EDParameter.EDInfomation(3).fThreshold(0) = 128
        EDParameter.EDInfomation(3).fThreshold(1) = 0
        EDParameter.EDInfomation(3).fThreshold(2) = 0

		SetEDParam = Nothing
		
	End Function
	
	''' <summary>
	''' Turns a DIB into IMG data in stages, erasing each work buffer once the next stage has read
	''' it. It returns CreateIMG's result, which callers use as the byte count of BuffOut2. Zero or
	''' less means nothing was produced.
	''' </summary>
	Function ConvertDibToImg(ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hDib As Integer) As Integer
		
		Dim rtn1, rtn2 As Integer
		Dim nLineWidthByte As Integer
		
		On Error GoTo skip
		
		' Four bytes per pixel, and ReDim adds one more byte because the bound is an upper index.
		ReDim BuffRGB(nWidth * nHeight * 4)
		rtn1 = DibToRGB(hDib, BuffRGB(0))
		
		' If DibToRGB fails, its own result is returned and no later stage runs.
		If rtn1 > 0 Then
			
			ReDim BuffCMYK(nWidth * nHeight * 4)
			' The library reads each record whole, so it gets the bytes of the record in one
			' block: the formula as Formula.bin holds it, the parameters below Short by Short in
			' field order.
			Dim formula() As Byte = System.IO.File.ReadAllBytes(formDirectory & "\" & "Formula.bin")
			rtn2 = CLibCMM(formula(0), BuffRGB(0), BuffCMYK(0), CShort(nWidth), CShort(nHeight))
			
			Erase BuffRGB
			
			' Each row packs 8 pixels per byte, rounded up; for a width of 100, Int(107 / 8) gives
			' 13 bytes. The row size is multiplied by height and by 4.
			ReDim BuffOut1(Int((nWidth + 7) / 8) * nHeight * 4)
			ReDim EDErrorBuf((nWidth + 2) * 4)
			
			Call SetEDParam()
			' The order must match CLib_EDParam: 4 pixel sizes, 4 levels and 4 error settings,
			' then 3 destination values and 3 thresholds for each of the 4 entries, 36 Shorts or
			' 72 bytes in all.
			Dim param As New List(Of Short)(EDParameter.fCMYKPixelSize)
			param.AddRange(EDParameter.fCMYKLevel) : param.AddRange(EDParameter.fCMYKErrInt)
			For Each info As CLib_EDInfo In EDParameter.EDInfomation
				param.AddRange(info.fdestValue) : param.AddRange(info.fThreshold)
			Next
			Dim paramBytes(param.Count * 2 - 1) As Byte
			' BlockCopy copies the Shorts in the machine's native byte order.
			Buffer.BlockCopy(param.ToArray(), 0, paramBytes, 0, paramBytes.Length)
			
			rtn2 = CLibEDInit(paramBytes(0), EDErrorBuf(0), CShort(nWidth))
			rtn2 = CLibED(paramBytes(0), EDErrorBuf(0), BuffCMYK(0), BuffOut1(0), CShort(nWidth), CShort(nHeight))
			
			Erase BuffCMYK
			Erase EDErrorBuf
			
			ReDim BuffOut2(Int((nWidth + 7) / 8) * nHeight * 4)
			
			nLineWidthByte = Int((nWidth + 7) / 8)
			rtn1 = CreateIMG(ImgHd(0), BuffOut2(0), BuffOut1(0), CShort(nLineWidthByte), CShort(nHeight))
			
			Erase BuffOut1
			
		End If
		ConvertDibToImg = rtn1
		On Error GoTo 0
		Exit Function
skip: 
		MsgBox((My.Resources.str5118), MsgBoxStyle.Exclamation, appTitle)
		ConvertDibToImg = 0
		On Error GoTo 0
		Exit Function
		
	End Function
	
	''' <summary>
	''' Writes one picture object, scaled to a quarter of its rectangle, to the file sImg. Unlike
	''' SaveImageData2, it applies no rotation.
	''' </summary>
	Sub SaveImageData3(ByRef sImg As String, ByRef number As Short)
		
		Dim sPath As String
		
		Dim hDIB_Img As Integer
		
		Dim bmpHandle, cDC As Integer
		Dim nLenOutputImage As Integer
		
		Dim lWidth, lHeight As Integer
		Dim hBitmap, hDCMem, rtn As Integer
		Dim hOldBmp, OldbmpHandle As Integer
		
		Dim hdc As IntPtr
		Dim cGraphic As Graphics
		Dim hwndTarget As IntPtr
		
		hwndTarget = fMainForm.Picture2.Handle
		
		cGraphic = Graphics.FromHwnd(hwndTarget)
		hdc = cGraphic.GetHdc()
		
		sPath = formDirectory & "\" & "Formula.bin"
		
		FileOpen(1, sPath, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, Len(CLibFormula))
		FileGet(1, CLibFormula, 1)
		FileClose(1)
		
		On Error GoTo errCantWrite
		
		' CInt rounds to the nearest whole number, with halves going to even, whereas
		' SaveImageData2 rounds down with Int.
		lWidth = CInt((obj(number).r.Right - obj(number).r.Left) / 4)
		lHeight = CInt((obj(number).r.Bottom - obj(number).r.Top) / 4)
		
		hDCMem = CreateCompatibleDC(CInt(hdc))
		cDC = CreateCompatibleDC(CInt(hdc))
		
		hBitmap = BitmapFromDib(obj(number).hDib)
		bmpHandle = CreateCompatibleBitmap(CInt(hdc), lWidth, lHeight)
		' The screen DC is released once the compatible DCs and bitmap exist, since the later
		' steps use only the memory DCs.
		cGraphic.ReleaseHdc(hdc) : cGraphic.Dispose()
		
		OldbmpHandle = SelectObject(cDC, bmpHandle)
		hOldBmp = SelectObject(hDCMem, hBitmap)
		' Scales the stored bmw by bmh bitmap to the target size.
		rtn = StretchBlt(cDC, 0, 0, lWidth, lHeight, hDCMem, 0, 0, obj(number).bmw, obj(number).bmh, SRCCOPY)
		hDIB_Img = DibFromBitmap(bmpHandle, 1)
		hOldBmp = SelectObject(hDCMem, hOldBmp)
		OldbmpHandle = SelectObject(cDC, OldbmpHandle)
		DeleteObject((hBitmap))
		DeleteObject((bmpHandle))
		rtn = DeleteDC(hDCMem)
		rtn = DeleteDC(cDC)
		
		' Create IMG File
		If hDIB_Img Then
			
			sPath = Dir(sImg, FileAttribute.Normal)
			If Len(sPath) Then
				Kill((sImg))
			End If
			
			nLenOutputImage = ConvertDibToImg(lWidth, lHeight, hDIB_Img)
			
			If nLenOutputImage > 0 Then
				FileOpen(1, sImg, OpenMode.Binary, OpenAccess.Write)
				FilePut(1, ImgHd, 1, False, False)
				' The image data starts at position 257, just after the 256-byte header.
				FilePut(1, BuffOut2, 257, False, False)
				FileClose(1)
			End If
			
			BuffOut2 = Nothing
			GlobalFree((hDIB_Img))
		End If
		
		' The file is reported only when it was written.
		If nLenOutputImage > 0 Then MsgBox((My.Resources.str5112) & " " & sImg & " " & My.Resources.str5113, MsgBoxStyle.Exclamation, appTitle)
		
		On Error GoTo 0
		Exit Sub
errCantWrite: 
		FileClose(1)
		MsgBox((My.Resources.str5118), MsgBoxStyle.Exclamation, appTitle)
		
	End Sub
End Module
