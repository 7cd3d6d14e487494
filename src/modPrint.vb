' Prepares label forms for printing and stores their picture and Windows-font text objects as
' separate image data. It declares entry points in the label printing DLL, in GDI, for profile
' writing and in the spooler. TestPrint draws the current form onto a print DC, using the form
' margins held in fi, which PrintDataSet fills from formheader. SaveImageData sends each
' qualifying object through a print job on a matched printer, which writes its output to a
' temporary file. It then packs those files into a companion ".fim" file made of a header, an
' index and the data blocks. The module shares state with the rest of the program:
' logOrgX/logOrgY, hBlackPen, fi, formheader, objectindex, obj, dimg and SaveImgFilename.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Module modPrint
	'-------------------------------------------------------------------------------
	'    Module    : modPrint.bas
	'    Date      : 2005/09/02
	'-------------------------------------------------------------------------------
	Declare Function SetHeader Lib "CFTAPPRN.dll" (ByRef lpF As FORMFILEHEADER, ByVal numobj As Short, ByVal lpFormFile As String) As Short '(1999.01.21)書式定義を行う。
	Declare Function SetData Lib "CFTAPPRN.dll" (ByVal no As Short, ByRef lpI As OBJINDEX, ByRef lpO As OBJECTDATA) As Short '(1999.01.21)オブジェクトの位置とオブジェクトの内容データを設定します。
	Declare Function StartForm Lib "CFTAPPRN.dll" (ByVal mode As Short, ByVal lpFormName As String, ByVal cut As Short, ByVal pmode As Short, ByVal pcut As Short) As Short '(1999.01.21)印字開始処理を行います
	Declare Function EndForm Lib "CFTAPPRN.dll" () As Short '(1999.01.21)印字終了処理を行います。
	Declare Function FieldOut Lib "CFTAPPRN.dll" (ByVal objtype As Byte, ByVal objno As Short, ByVal lpData As String, ByVal param1 As Short, ByVal param2 As Short) As Short '(1999.01.21)引き数で指定されたフイールドオブジェクトの内容データをセットします。
	Declare Function PrintLabel Lib "CFTAPPRN.dll" (ByVal nPage As Short) As Short '(1999.01.21)現在定義されているフォーマットをもとに1枚の印字データを作成し、印字指令します。
	''' <summary>
	''' Used by SaveImageData to copy a bitmap from a memory DC onto the printer DC, scaling it from
	''' its pixel size to the target size.
	''' </summary>
	Declare Function StretchBlt Lib "gdi32"  (ByVal hDC As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
	Declare Function CreateCompatibleDC Lib "gdi32"  (ByVal hDC As Integer) As Integer
	''' <summary>
	''' Writes a named value into a section of the Windows profile; SaveImageData uses it before
	''' every print job to record the output file name and the image width and height.
	''' </summary>
	Declare Function WriteProfileString Lib "kernel32"  Alias "WriteProfileStringA" (ByVal lpszSection As String, ByVal lpszKeyName As String, ByVal lpszString As String) As Integer
	Declare Function DeleteDC Lib "gdi32"  (ByVal hDC As Integer) As Integer
	'===== 1999.04.05
	Public imgheader As IMAGEHEADER
	''' <summary>
	''' One entry per stored image, written to the image file just after imgheader; SaveImageData
	''' sizes and fills it.
	''' </summary>
	Public imgindex() As IMAGEINDEX
	'===== 1999.04.08
	Public nDim1 As Short '印字中のイメージの写っていないオブジェクト
    Public fieldData() As FIELDDAT
    ''' <summary>
    ''' The spooler functions are declared Private and ANSI, and are called only from
    ''' GetPrinterInfo.
    ''' </summary>
    <DllImport("winspool.drv", EntryPoint:="OpenPrinter", CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Function OpenPrinter(ByVal pPrinterName As String, ByRef hPrinter As IntPtr, ByVal pDefault As IntPtr) As Boolean
    End Function
    <DllImport("winspool.drv", EntryPoint:="ClosePrinter", CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Function ClosePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function
    <DllImport("winspool.drv", EntryPoint:="GetPrinter", CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Function GetPrinter(ByVal hPrinter As IntPtr, ByVal dwLevel As Int32, ByVal pPrinter As IntPtr, ByVal cbBuf As Int32, ByRef pcbNeeded As Int32) As Boolean
    End Function
    Private Const PHYSICALOFFSETX As Short = 112
    Private Const PHYSICALOFFSETY As Short = 113

    ''' <summary>
    ''' fieldName is a fixed 20-character field, so file I/O through FilePut/FileGet always reads or
    ''' writes exactly 20 characters for it.
    ''' </summary>
    Public Structure FIELDDAT
        Dim objtype As Byte
        Dim objno As Byte
        <VBFixedString(20), MarshalAs(UnmanagedType.ByValArray, SizeConst:=20)> Dim fieldName() As Char
        Dim charColor As Byte
        Dim backColor As Byte
        Dim imageUpdate As Byte
    End Structure

    ''' <summary>
    ''' Written at position 1 of the image file; ID is a fixed 16-character tag and nObject holds
    ''' the number of qualifying objects counted before any data is written.
    ''' </summary>
    Public Structure IMAGEHEADER
        <VBFixedString(16), MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Dim ID() As Char
        Dim nObject As Short
        Dim reserve As Short
    End Structure

    ''' <summary>
    ''' Four Integers, so each entry is 16 bytes. fpoint is the zero-based byte offset of the
    ''' object's data in the image file, fSize is its length, and an fpoint of 0 means no data was
    ''' stored for objno.
    ''' </summary>
    Public Structure IMAGEINDEX
        Dim objno As Integer
        Dim fpoint As Integer
        Dim fSize As Integer
        Dim reserve As Integer
    End Structure

	'-------------------------------------------------------------------------------
	'    Function  : TestPrint
	'    Date      : 2005/03/10
	'-------------------------------------------------------------------------------
	Public Sub TestPrint(ByRef nPage As Short, ByRef cut As Short, ByRef pmode As Short, ByRef ncut As Short)
		' The current logical origin is saved so it can be put back after printing, whatever the
		' outcome.
		Dim dcOrgX, dcOrgY As Short
		Dim hDC As Integer
		'///// 1999.04.02 /////
		dcOrgX = logOrgX
		dcOrgY = logOrgY
		
		'///// 1999.04.12 /////
		hBlackPen = GetStockObject(NULL_PEN)
		fi.FormOverlay = 1
		fi.reserve(0) = 1
        ' PrintStart returns 0 when no print DC could be created; in that case only the message is
        ' shown and nothing is drawn.
        hDC = PrintStart(SelectOfeOutPrinter, "TestPrint" & ".prn", fi)
		If hDC <> 0 Then
			' The origin is shifted by the negative margins so that the form's margin corner lands
			' on the device's printable corner. In landscape (printOrientation 1) the bottom
			' margin becomes the X shift and the left margin the Y shift.
			logOrgX = MMToPixel((-fi.cpsLeft), 6000)
			logOrgY = MMToPixel((-fi.cpsTop), 6000)
			If formheader.printOrientation = 1 Then
				logOrgX = MMToPixel((-fi.cpsBottom), 6000)
				logOrgY = MMToPixel((-fi.cpsLeft), 6000)
			End If
			Call ObjectPaint(hDC, 6000, False, False) '背景を描く
			'///// 1999.04.02 /////
			Call PrintEnd(hDC)
		Else
			Call MsgBox(My.Resources.str5128, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, appTitle)
		End If
		
		'///// 1999.04.02 /////
		logOrgX = dcOrgX
		logOrgY = dcOrgY
		
		'///// 1999.04.12 /////
		hBlackPen = GetStockObject(BLACK_PEN)
	End Sub
	'-------------------------------------------------------------------------------
	'    Function  : SaveImageData
	'    Date      : 2002/01/08
	'-------------------------------------------------------------------------------
    Public Sub SaveImageData()
        ' Writes one data block per picture object with fieldType 0 and per text object with
        ' windowsFont 1. Each block is produced by a print job on the matched printer, and the
        ' method reads back what that job wrote to fName1.
        Dim nWindowBmp As Integer
        Dim nObj As Short
        Dim nBmpHeight As Integer
        Dim nWidth, nHeight As Integer
        Dim h1 As Boolean
        Dim nobj2 As Short
        Dim fileSize As Integer
        Dim after1 As Integer
        Dim fName1, imgfilename As String
        Dim i1 As Short
        Dim point1 As Integer
        Dim nYesData As Short
        Dim objType As Byte
        Dim hDibImage As Integer
        Dim fresult As Integer
        Dim idx As Integer
        Dim key1, keyname2, keynameName As String
        Dim fText As String
        Dim x1 As Integer
        Dim bFound As Integer
        Dim bjPrinter As New Printer
        Dim installedPrinter As Printer
        Dim hDC As IntPtr
        Dim handleGraphics As Graphics
        Dim hDevice As PRINTER_INFO_2
        Dim portName As String = Nothing
        Dim hnewDC As Integer
        Dim hbmp As Integer
        Dim hOldBmp As Integer
        Dim hPrinterDC As Integer

        ' The screen DC of Picture2 only serves as the reference for CreateCompatibleDC, and it is
        ' released on every exit path, including the error handler.
        handleGraphics = Graphics.FromHwnd(fMainForm.Picture2.Handle)
        hDC = handleGraphics.GetHdc()
        SaveImgFilename = ""
        nYesData = 0
        ' The first pass only counts objects, so the header and the room for the index are known
        ' before any data is written. For example, two such pictures plus one Windows-font text
        ' give nYesData = 3.
        For nObj = 0 To formheader.nObject - 1
            Select Case objectindex(nObj).objtype
                Case IMAGEOBJECT       'フィールドオブジェクトの場合
                    If objectindex(nObj).fieldType = 0 Then
                        nYesData = nYesData + 1 'イメージオブジェクトの数を数える
                    End If
                Case TEXTOBJECT
                    If obj(objectindex(nObj).objno).windowsFont = 1 Then
                        nYesData = nYesData + 1
                    End If
            End Select
        Next nObj
        If nYesData = 0 Then
            handleGraphics.ReleaseHdc(hDC) : handleGraphics.Dispose()
            Exit Sub 'イメージオブジェクトが一つもない場合
        End If
        ' Gives slots 0 to nYesData, which is one more than the number of entries written.
        ReDim Preserve imgindex(nYesData)
        imgheader.ID = "P400L IMAGE"
        imgheader.nObject = nYesData
        '-------------------------------------------------
        'fimファイルのオープン
        '-------------------------------------------------
        If CurrentFormFile = "" Then
            ' With no current form file, the image file gets a fixed name relative to the current
            ' directory.
            imgfilename = "TempImageFile.fim"
        Else
            ' The extension is replaced: "Label.FMT" becomes "Label.fim", "Label.LIF" too.
            idx = InStrRev(CurrentFormFile, ".")
            imgfilename = Left(CurrentFormFile, idx - 1)
            imgfilename = imgfilename & ".fim"
        End If
        SaveImgFilename = imgfilename
        fName1 = formDirectory & "\" & "P400LIMG.TMP"
        'ファイルがあるかどうかのチェック
        fText = Dir(imgfilename, vbNormal)
        If Len((fText)) Then
            Kill(imgfilename)
        End If
        ' point1 is the 1-based file position. Room for nYesData index entries is skipped after
        ' the header, so with 3 entries the first data block starts 48 bytes past the header.
        point1 = 1
        ' Any runtime error from here on jumps to filteOpenErr, which closes all files and clears
        ' SaveImgFilename.
        On Error GoTo filteOpenErr
        FileOpen(1, imgfilename, OpenMode.Binary, OpenAccess.Write)
        FilePut(1, imgheader, point1)
        point1 = point1 + Len(imgheader)
        point1 = point1 + Len(imgindex(0)) * nYesData
        '-------------------------------------------------
        'fimファイルのオープン
        '-------------------------------------------------
        bFound = 0
        ' The first installed printer whose device name matches is used for the jobs. The first
        ' four characters of its port (for example "LPT1:" gives "LPT1") go into the profile
        ' section name "<device>,<port>".
        For Each installedPrinter In Printers
            If installedPrinter.DeviceName Like "BJ LOGO UTILITY" Then
                bjPrinter = installedPrinter
                hDevice = GetPrinterInfo(installedPrinter.DeviceName)
                portName = hDevice.pPortName
                portName = Left(portName, 4) '1999.05.18
                bFound = 1
                Exit For
            End If
        Next installedPrinter
        ' Without the printer no data can be produced, so the partly written file is closed and no
        ' image file name is reported.
        If bFound = 0 Then
            Call MsgBox(My.Resources.str5111, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, appTitle)
            FileClose(1)
            SaveImgFilename = ""
            handleGraphics.ReleaseHdc(hDC) : handleGraphics.Dispose()
            Exit Sub
        End If
        ' i1 counts the index entries actually filled; nYesData is reset and reused to count
        ' oversized text objects in landscape.
        i1 = 0
        nYesData = 0
        For nObj = 0 To formheader.nObject - 1
            objType = objectindex(nObj).objtype
            If objType = IMAGEOBJECT Then
                '   Pictureの時,印字するしないに関係なくあるもの
                If objectindex(nObj).fieldType = 0 Then
                    nobj2 = objectindex(nObj).objno
                    ' The target size is a quarter of the object's rectangle; for example, a
                    ' rectangle 800 wide gives nWidth 200.
                    nWidth = (obj(nobj2).r.Right - obj(nobj2).r.Left) / 4
                    nHeight = (obj(nobj2).r.Bottom - obj(nobj2).r.Top) / 4
                    key1 = "CAI Original Image"
                    keyname2 = "ImageFileName"
                    after1 = WriteProfileString(key1, keyname2, fName1)
                    nWindowBmp = obj(nobj2).bmw
                    nBmpHeight = obj(nobj2).bmh
                    ' Portrait uses the object's DIB as is. Otherwise the target and source sizes
                    ' are swapped and a rotated copy of the DIB is made, so the job page itself
                    ' can always stay portrait.
                    If formheader.printOrientation = 0 Then
                        nWindowBmp = obj(nobj2).bmw
                        nBmpHeight = obj(nobj2).bmh
                        keynameName = "BJ LOGO UTILITY," & portName
                        key1 = "ImageWidth"
                        keyname2 = Str(nWidth)
                        after1 = WriteProfileString(keynameName, key1, keyname2)
                        keynameName = "BJ LOGO UTILITY," & portName
                        key1 = "ImageHeight"
                        keyname2 = Str(nHeight)
                        after1 = WriteProfileString(keynameName, key1, keyname2)
                        hDibImage = obj(nobj2).hDib
                    Else
                        x1 = nWidth
                        nWidth = nHeight
                        nHeight = x1
                        x1 = nWindowBmp
                        nWindowBmp = nBmpHeight
                        nBmpHeight = x1
                        keynameName = "BJ LOGO UTILITY," & portName
                        key1 = "ImageWidth"
                        keyname2 = Str(nWidth)
                        after1 = WriteProfileString(keynameName, key1, keyname2)
                        keynameName = "BJ LOGO UTILITY," & portName
                        key1 = "ImageHeight"
                        keyname2 = Str(nHeight)
                        after1 = WriteProfileString(keynameName, key1, keyname2)
                        hDibImage = DIBRotation(obj(nobj2).hDib, 1)
                    End If

                    ' Each object gets its own job: Print starts it, the drawing goes to hDC, and
                    ' NewPage plus EndDoc finish it so that fName1 holds only this object's
                    ' output.
                    bjPrinter.Orientation = PrinterObjectConstants.vbPRORPortrait
                    bjPrinter.Print()
                    bjPrinter.CurrentX = 0
                    bjPrinter.CurrentY = 0

                    '- bmp
                    hnewDC = CreateCompatibleDC(hDC)
                    hbmp = BitmapFromDib(hDibImage)
                    ' Drawn on the job's page, which NewPage and EndDoc below write to fName1.
                    hPrinterDC = bjPrinter.hDC
                    hOldBmp = SelectObject(hnewDC, hbmp)
                    fresult = StretchBlt(hPrinterDC, 0, 0, nWidth, nHeight, hnewDC, 0, 0, nWindowBmp, nBmpHeight, SRCCOPY)
                    hOldBmp = SelectObject(hnewDC, hOldBmp)
                    Call DeleteObject(hbmp)
                    fresult = DeleteDC(hnewDC)

                    bjPrinter.NewPage()
                    bjPrinter.EndDoc()
                    '-------------------------------------------------
                    If hDibImage <> 0 And formheader.printOrientation <> 0 Then
                        Call GlobalFree(hDibImage)
                    End If
                    'セットしたfim名のファイルオープン
                    fileSize = FileLen(fName1)
                    imgindex(i1).objno = nobj2
                    If fileSize > 256 Then
                        imgindex(i1).fSize = fileSize
                        imgindex(i1).fpoint = point1 - 1
                        ReDim Preserve dimg(fileSize)
                        FileOpen(2, fName1, OpenMode.Binary, OpenAccess.Read)
                        FileGet(2, dimg, 1)
                        FileClose(2)
                        FilePut(1, dimg, point1)
                        point1 = point1 + fileSize
                    Else
                        imgindex(i1).fpoint = 0
                    End If
                    i1 = i1 + 1
                End If
                'TEXT オブジェクト
            ElseIf objType = TEXTOBJECT Then
                ' Text objects follow the same job and copy steps as pictures, but they are drawn
                ' by TextPaintImage straight into the printer DC.
                If obj(objectindex(nObj).objno).windowsFont = 1 Then
                    nobj2 = objectindex(nObj).objno
                    nWidth = (obj(nobj2).r.Right - obj(nobj2).r.Left) / 4
                    nHeight = (obj(nobj2).r.Bottom - obj(nobj2).r.Top) / 4
                    ' In landscape, a text whose quarter-size width or height exceeds 1344 (for
                    ' example 1400) is counted, and any such count triggers the str5120 warning
                    ' after the file is written.
                    If formheader.printOrientation <> 0 Then
                        If (nWidth > 336 * 4) Or (nHeight > 336 * 4) Then
                            nYesData = nYesData + 1
                        End If
                    End If

                    key1 = "CAI Original Image"
                    keyname2 = "ImageFileName"
                    after1 = WriteProfileString(key1, keyname2, fName1)

                    keynameName = "BJ LOGO UTILITY," & portName
                    key1 = "ImageWidth"
                    keyname2 = Str(nWidth)
                    after1 = WriteProfileString(keynameName, key1, keyname2)
                    keynameName = "BJ LOGO UTILITY," & portName
                    key1 = "ImageHeight"
                    keyname2 = Str(nHeight)
                    after1 = WriteProfileString(keynameName, key1, keyname2)

                    bjPrinter.Orientation = PrinterObjectConstants.vbPRORPortrait
                    bjPrinter.Print()
                    bjPrinter.CurrentX = 0
                    bjPrinter.CurrentY = 0

                    '- bmp
                    hPrinterDC = bjPrinter.hDC
                    h1 = True

                    ' Twips per pixel of the job DC set TextPaintImage's viewport scale, so text
                    ' measured in twips maps to the right number of device pixels.
                    Dim xt, yt As Integer
                    xt = bjPrinter.TwipsPerPixelX
                    yt = bjPrinter.TwipsPerPixelY
                    Call TextPaintImage(hPrinterDC, nObj, h1, xt, yt)

                    bjPrinter.NewPage()
                    bjPrinter.EndDoc()
                    'セットしたfim名のファイルオープン
                    fileSize = FileLen(fName1)
                    imgindex(i1).objno = nobj2
                    If fileSize > 256 Then
                        imgindex(i1).fSize = fileSize
                        imgindex(i1).fpoint = point1 - 1
                        ReDim Preserve dimg(fileSize)
                        FileOpen(2, fName1, OpenMode.Binary, OpenAccess.Read)
                        FileGet(2, dimg, 1)
                        FileClose(2)
                        FilePut(1, dimg, point1)
                        point1 = point1 + fileSize
                    Else
                        imgindex(i1).fpoint = 0
                    End If
                    i1 = i1 + 1

                End If
            End If
        Next nObj
        ' The second pass fills the room reserved after the header with the i1 entries collected,
        ' in object order.
        point1 = Len(imgheader) + 1
        For nObj = 0 To i1 - 1
            FilePut(1, imgindex(nObj), point1)
            point1 = point1 + Len(imgindex(0))
        Next nObj
        FileClose(1)
        If nYesData > 0 Then
            Call MsgBox(My.Resources.str5120, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, appTitle)
        End If
        On Error GoTo 0
        handleGraphics.ReleaseHdc(hDC) : handleGraphics.Dispose()
        Exit Sub
' SaveImgFilename is cleared so that no companion file is reported after a failure, and the
' files are closed.
filteOpenErr:
        SaveImgFilename = ""
        FileClose()
        handleGraphics.ReleaseHdc(hDC) : handleGraphics.Dispose()
        Call MsgBox(My.Resources.str5118, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, appTitle)
    End Sub
	'-------------------------------------------------------------------------------
	'    Function  : TextPaintImage
	'    Date      : 2000/04/07
	'-------------------------------------------------------------------------------
    Public Sub TextPaintImage(ByRef hDC As Integer, ByRef Index As Short, ByRef bFrame As Boolean, ByRef xt As Integer, ByRef yt As Integer)
        ' Draws one text object at the origin of hDC and restores every GDI setting it changes.
        ' The background rectangle is drawn only when the object has its own brush or bFrame is
        ' True.
        Dim newBrush As Integer
        Dim oldBrush As Integer
        Dim hOldFont As Integer
        Dim nObj As Short
        Dim align, bkMode, ret, invcol, newcolor, oldcolor As Integer
        Dim newPen As Integer
        Dim nHeight As Integer
        Dim textPosition As Short
        Dim ssize, ssize2 As SIZE
        Dim r As RECT

        '******** 1999.04.14 ********

        nObj = objectindex(Index).objno
        'dbg  20060226 start
        r = obj(nObj).r
        ' The rectangle is moved to the origin while keeping its size: (100,50)-(500,150) becomes
        ' (0,0)-(400,100).
        r.Right = r.Right - r.Left
        r.Bottom = r.Bottom - r.Top
        r.Left = 0 : r.Top = 0
        'dbg  20060226 End

        If obj(nObj).hbrush <> 0 Then
            ' The brush is chosen in order: the object's own brush, else white when usedBackColor
            ' is 0, else the null brush.
            oldBrush = SelectObject(hDC, obj(nObj).hbrush)
        ElseIf obj(nObj).usedBackColor = 0 Then
            oldBrush = SelectObject(hDC, GetStockObject(WHITE_BRUSH))
        Else
            oldBrush = SelectObject(hDC, hNullBrush)
        End If
        If (obj(nObj).hbrush <> 0) Or (bFrame = True) Then
            newcolor = obj(nObj).windowsFontBackColor
            ' The null pen is selected so the background rectangle has no border line; the
            ' previous pen is reselected right after.
            newPen = SelectObject(hDC, GetStockObject(NULL_PEN))
            oldcolor = SetTextColor(hDC, newcolor)
            ret = Rectangle(hDC, r.Left, r.Top, r.Right, r.Bottom)
            newPen = SelectObject(hDC, newPen)
            oldcolor = SetTextColor(hDC, oldcolor)
        End If
        oldBrush = SelectObject(hDC, oldBrush)
        ' With anisotropic mapping, 14400 logical units cover 14400/xt by 14400/yt pixels, so one
        ' unit is one twip. At xt = 15, 14400 units, which is 10 inches, span 960 pixels.
        align = SetMapMode(hDC, MM_ANISOTROPIC)
        'ウィンドウのサイズはＴＷＩＰなのでイメージは必ずInchで作成される
        'ビューポートの大きさは(dpi / 1440 )になる
        bkMode = SetBkMode(hDC, TRANSPARENT)
        ret = SetWindowExtEx(hDC, 14400, 14400, ssize2)
        ret = SetViewportExtEx(hDC, 14400 / xt, 14400 / yt, ssize)
        nHeight = obj(nObj).windowsFontHeight
        newcolor = obj(nObj).windowsFontColor
        invcol = SetTextColor(hDC, newcolor)
        ' The object's font is selected only when it has one, and it is swapped back after
        ' drawing.
        If obj(nObj).hfont <> 0 Then
            hOldFont = SelectObject(hDC, obj(nObj).hfont)
        End If
        ' Line pitch is applied only to Windows-font text; otherwise the text position argument is
        ' 0.
        If obj(nObj).windowsFont = 0 Then '//3.1
            textPosition = 0
        Else
            textPosition = obj(nObj).linePitch
        End If
        ret = TextPlace(hDC, r, obj(nObj).s, 16, obj(nObj).reserve(1), obj(nObj).rightCharPitch, obj(nObj).textPos, obj(nObj).fontEscapement, obj(nObj).fontOrientation, textPosition)
        If obj(nObj).hfont <> 0 Then
            hOldFont = SelectObject(hDC, hOldFont)
        End If
        ' Text color, mapping mode and background mode are restored in reverse order, and the
        ' extents go back to the values that the earlier Set calls returned in ssize2 and ssize.
        invcol = SetTextColor(hDC, invcol)
        align = SetMapMode(hDC, align)
        bkMode = SetBkMode(hDC, bkMode)
        'ウィンドウ/ビューポート設定にしたがい座標系を戻します。
        ret = SetWindowExtEx(hDC, ssize2.cx, ssize2.cy, ssize2)
        ret = SetViewportExtEx(hDC, ssize.cx, ssize.cy, ssize)
    End Sub

    '-------------------------------------------------------------------------------
    '    Function  : PrintDataSet
    '    Date      : 1999/8/21
    '-------------------------------------------------------------------------------
    Public Sub PrintDataSet()
        ' Copies formheader settings into fi. Margins come from reserve(0) to reserve(3) as top,
        ' bottom, left and right, and the media type is shifted up by one.
        fi.cpsMedia = formheader.PaperType + 1
        fi.cpsMGLength = formheader.paperGap
        fi.cpsWidth = formheader.paperWidth
        fi.cpsLength = formheader.paperHeight
        fi.cpsTop = formheader.reserve(0)
        fi.cpsBottom = formheader.reserve(1)
        fi.cpsLeft = formheader.reserve(2)
        fi.cpsRight = formheader.reserve(3)
        fi.cpsMountLeft = formheader.leftGap
        fi.cpsMountRight = formheader.rightGap
        ' printOrientation 1 maps to fi.Orientation 2; every other value maps to 1.
        If formheader.printOrientation = 1 Then
            fi.Orientation = 2
        Else
            fi.Orientation = 1
        End If
        fi.Rotate = 1
        ' Cutter options 1, 2 and 3 become 2, 3 and 4; anything else, for example 0, becomes 1.
        Select Case formheader.optCutter
            Case 1
                fi.Cutter = 2
            Case 2
                fi.Cutter = 3
            Case 3
                fi.Cutter = 4
            Case Else
                fi.Cutter = 1
        End Select
        fi.CutterInterval = formheader.numCut
        'MODIFY 2006/12/16 START
        fi.OverlayMode = formheader.OverlayMode
        'MODIFY 2006/12/16 E N D
    End Sub
    ''' <summary>
    ''' Opens the printer and makes a size-probe call with an empty buffer, then allocates that many
    ''' bytes and fetches level 2 data into a PRINTER_INFO_2. The handle is always closed and the
    ''' buffer freed in Finally, whether or not an exception is thrown.
    ''' </summary>
    Public Function GetPrinterInfo(ByVal printerName As String) As PRINTER_INFO_2
        Dim handlePrinter As IntPtr
        Dim hDevice As PRINTER_INFO_2
        If Not OpenPrinter(printerName, handlePrinter, IntPtr.Zero) Then
            Throw New Win32Exception(Marshal.GetLastWin32Error())
        End If
        Dim hPinterPtr As IntPtr = IntPtr.Zero
        Dim result As Int32
        Try
            Dim bytesNeeded As Int32
            ' This call is expected to fail for lack of buffer; only bytesNeeded is used, and 0
            ' means the size could not be learned.
            GetPrinter(handlePrinter, 2, IntPtr.Zero, 0, bytesNeeded)
            If Not bytesNeeded > 0 Then
                Throw New Exception("失敗しました。")
            End If

            hPinterPtr = Marshal.AllocHGlobal(bytesNeeded)

            If Not GetPrinter(handlePrinter, 2, hPinterPtr, bytesNeeded, result) Then
                Throw New Win32Exception(Marshal.GetLastWin32Error())
            End If
            hDevice = CType(Marshal.PtrToStructure(hPinterPtr, GetType(PRINTER_INFO_2)), PRINTER_INFO_2)
            GetPrinterInfo = hDevice
        Finally
            ClosePrinter(handlePrinter)
            Marshal.FreeHGlobal(hPinterPtr)
        End Try
    End Function
End Module
