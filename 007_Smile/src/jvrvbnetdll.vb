' Declares the numeric codes and native entry points a Visual Basic program uses to drive an
' external report DLL. The program opens an output target (window, printer, image, PDF, XPS or RDF
' file), loads a form, fills its fields or draws lines, text, images, barcodes and graphs, and
' then finishes the document. Constants are grouped under the call that takes them, and the same
' number recurs across groups: 6 is a colour mode, a page-count query and a default-printer query.
' A value therefore has meaning only next to its call, and the negative JV_ERR_ values are the
' failures the Integer results report.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' Members of a Module are shared and reachable without qualification anywhere in the project, so
''' callers write jvCreate or JV_PDF directly. The constants are typed Long, which is 64-bit in
''' .NET, while the numeric Declare parameters they feed are Integer, which is 32-bit. Every Long
''' value here lies between -129 and &amp;HFFFFFF (16777215), so each one fits in an Integer.
''' </summary>
Module jvrvbnetdll

    ''' <summary>
    ''' Each number is 100 times one side of an A4 sheet in millimetres (210 and 297 mm). The YOKO
    ''' pair is the TATE pair with width and height swapped.
    ''' </summary>
    Public Const A4_TATE_WIDTH As Integer = 21000
    Public Const A4_TATE_HIGHT As Integer = 29700
    Public Const A4_YOKO_WIDTH As Integer = 29700
    Public Const A4_YOKO_HIGHT As Integer = 21000
    '------ jvCreate() 戻り値 ------
    Public Const JV_ERR_JVCREATE As Long = (-1)

    '------ jvCreate() outdev -----
    Public Const JV_WINDOW As Long = 1
    Public Const JV_PRINTER As Long = 2
    ''' <summary>
    ''' JV_BMP and JV_BITMAP share the value 3, so either name selects the same device. The device
    ''' numbering skips 4 and 6 to 8.
    ''' </summary>
    Public Const JV_BMP As Long = 3
    Public Const JV_BITMAP As Long = 3
    Public Const JV_RDF As Long = 5
    Public Const JV_PDF As Long = 9
    Public Const JV_JPEG As Long = 10
    Public Const JV_TIFF As Long = 11
    Public Const JV_PNG As Long = 12
    Public Const JV_XPS As Long = 13


    '------ jvSetDevMode() mode ------
    Public Const JV_FORM_FIELD As Long = 1
    Public Const JV_FORM_ONLY As Long = 2
    Public Const JV_FIELD_ONLY As Long = 3

    '------ jvSetLng() mode ------
    Public Const JV_LINE_WIDTH As Long = 1
    ''' <summary>
    ''' These are mode codes for jvSetLong, whose third argument lvalue then takes a value from the
    ''' matching group further down. For example, jvSetLong(pid, JV_LINE_STYLE, JV_PS_DASH) sends
    ''' mode 2 with value 1. The set-side numbers are separate from the jvGetLong modes, so
    ''' JV_LABEL_NO here is 13 and JV_LABEL_WIDTH there is also 13.
    ''' </summary>
    Public Const JV_LINE_STYLE As Long = 2
    Public Const JV_FILL_PATTERN As Long = 3
    Public Const JV_OUTLINE As Long = 4
    Public Const JV_BACK_MODE As Long = 5
    Public Const JV_COLOR_MODE As Long = 6
    Public Const JV_FORE_COLOR As Long = 7
    Public Const JV_BACK_COLOR As Long = 8
    Public Const JV_FIELD_OVERFLOW As Long = 9
    Public Const JV_LABEL_NO As Long = 13
    Public Const JV_PRINT_MODE As Long = 14
    ' JPEG/TIFF関連
    Public Const JV_JPEG_QUALITY As Long = 35
    ''' <summary>
    ''' JV_JPEG_PROGRESSIVE and JV_TIFF_COMPRESSION are modes, and the constants after each are its
    ''' values. For compression, DEFLATE is 0 and NONE is 1, the reverse of the ON = 1 / OFF = 0
    ''' pattern used by the progressive switch.
    ''' </summary>
    Public Const JV_JPEG_PROGRESSIVE As Long = 36
    Public Const JV_JPEG_PROGRESSIVE_ON As Long = 1
    Public Const JV_JPEG_PROGRESSIVE_OFF As Long = 0
    Public Const JV_TIFF_COMPRESSION As Long = 37
    Public Const JV_TIFF_COMPRESSION_DEFLATE As Long = 0
    Public Const JV_TIFF_COMPRESSION_NONE As Long = 1
    ' 共通
    Public Const JV_LIB_VERSION As Long = 38
    Public Const JV_TEMP_PATH_NAME As Long = 51
    Public Const JV_XPS_DRIVER_NAME As Long = 52

    ' jvSetLng,JV_LINE_STYLE 用定数
    ' 腺種類
    Public Const JV_PS_SOLID As Long = 0 '実践
    ''' <summary>
    ''' Values 0 to 4 equal the Windows GDI pen styles PS_SOLID, PS_DASH, PS_DOT, PS_DASHDOT and
    ''' PS_DASHDOTDOT, in the same order.
    ''' </summary>
    Public Const JV_PS_DASH As Long = 1  '点線
    Public Const JV_PS_DOT As Long = 2   '点線
    Public Const JV_PS_DASHDOT As Long = 3       '点線
    Public Const JV_PS_DASHDOTDOT As Long = 4    '点線

    ' jvSetLng, JV_TZEIL_PATTERN 用定数
    ' 塗りパターン
    Public Const JV_FILL_NULL As Long = 0
    Public Const JV_FILL_SOLID As Long = 1
    Public Const JV_FILL_DKGRAY As Long = 2
    Public Const JV_FILL_GRAY As Long = 3
    Public Const JV_FILL_LTGRAY As Long = 4
    Public Const JV_FILL_WHITE As Long = 5
    Public Const JV_FILL_FDIAGONAL As Long = 6
    Public Const JV_FILL_BDIAGONAL As Long = 7
    Public Const JV_FILL_HORIZONTAL As Long = 8
    Public Const JV_FILL_VERTICAL As Long = 9
    Public Const JV_FILL_CROSS As Long = 10
    Public Const JV_FILL_DIAGCROSS As Long = 11
    Public Const JV_FILL_BLACK As Long = 12

    ' jvSetLng,JV_OUTLINE 用定数
    ' アウトライン
    Public Const JV_OUTLINE_OFF As Long = 0
    Public Const JV_OUTLINE_ON As Long = 1

    ' jvSetLng, JV_BACK_MODE, jvSetFont() BackMode 用定数
    ' 図形・文字の塗りモード、文字の背景モード
    Public Const JV_TRANSPARENT As Long = 1
    Public Const JV_OPAQUE As Long = 2

    ' jvSetLng,JV_COLOR_MODE 用定数
    ' 色
    Public Const JV_COLOR_OFF As Long = (0)
    Public Const JV_COLOR_ON As Long = (1)

    ' jvSetLng,JV_FIELD_OVERFLOW 用定数
    Public Const JV_OVERFLOW_ERROR As Long = (0)
    Public Const JV_OVERFLOW_CUT As Long = (1)

    ' jvSetLng,JV_PRINTMODE 用定数
    Public Const JV_PRINTMODE_NORMAL As Long = 1
    Public Const JV_PRINTMODE_HISPEED As Long = 2

    '------ jvSetString() mode ------
    Public Const JV_FORM_PATH_NAME As Long = 1
    ''' <summary>
    ''' The same mode numbers serve jvSetString, which passes its text as ANSI, and jvSetStringW,
    ''' which passes UTF-16. Choosing between them changes only how svalue is encoded, not which
    ''' mode is set.
    ''' </summary>
    Public Const JV_IMAGE_PATH_NAME As Long = 2
    Public Const JV_REPLACE_CHAR As Long = 3
    Public Const JV_GRID_SEPARATOR As Long = 4

    '------ jvSetString() mode (output format)-------

    Public Const JV_RDF_KEY1 As Long = (11)
    ''' <summary>
    ''' RDF key n maps to mode 10 + n, so JV_RDF_KEY1 is 11 and JV_RDF_KEY5 is 15.
    ''' </summary>
    Public Const JV_RDF_KEY2 As Long = (12)
    Public Const JV_RDF_KEY3 As Long = (13)
    Public Const JV_RDF_KEY4 As Long = (14)
    Public Const JV_RDF_KEY5 As Long = (15)

    Public Const JV_PDF_BOOKMARK As Long = (19)

    Public Const JV_PDF_FONTEMBED As Long = (29)

    Public Const JV_GAIJI_FILE As Long = 31

    'データ種別
    Public Const JV_DOCUMENT_DATATYPE As Long = (34)

    '------ jvGetLng() mode ------
    Public Const JV_FORM_ORIENT As Long = (1)
    Public Const JV_FORM_SIZE As Long = (2)
    Public Const JV_FORM_WIDTH As Long = (3)
    Public Const JV_FORM_HEIGHT As Long = (4)
    Public Const JV_JOB_ID As Long = (5)
    Public Const JV_PAGE_COUNT As Long = (6)
    Public Const JV_HDC As Long = (7)
    Public Const JV_FORM_XMARGIN As Long = (8)
    Public Const JV_FORM_YMARGIN As Long = (9)
    Public Const JV_PRINTER_XMARGIN As Long = (10)
    Public Const JV_PRINTER_YMARGIN As Long = (11)
    Public Const JV_LABEL_PRINT As Long = (12)
    Public Const JV_LABEL_WIDTH As Long = (13)
    Public Const JV_LABEL_HEIGHT As Long = (14)
    Public Const JV_LABEL_HNO As Long = (15)
    Public Const JV_LABEL_VNO As Long = (16)
    Public Const JV_LABEL_HGAP As Long = (17)
    Public Const JV_LABEL_VGAP As Long = (18)
    Public Const JV_PRINTER_ERROR As Long = (21)
    Public Const JV_DOCUMENT_SIZE As Long = (22)

    Public Const JV_PDF_ERRORCODE As Long = 23

    Public Const JV_SECTION_HEIGHT As Long = 24
    Public Const JV_CURRENT_TOP As Long = 25
    Public Const JV_DRAW_WIDTH As Long = 26
    Public Const JV_DRAW_HEIGHT As Long = 27

    ' jvGetLng( JV_FORM_ORIENT ) 定数
    Public Const JV_ORIENT_PORTLAIT As Long = (1)
    ''' <summary>
    ''' The values 1 and 2 are the Windows DEVMODE orientation codes DMORIENT_PORTRAIT and
    ''' DMORIENT_LANDSCAPE.
    ''' </summary>
    Public Const JV_ORIENT_LANDSCAPE As Long = (2)

    ' jvGetLng( JV_FORM_SIZE ) 定数
    Public Const JV_SIZE_A3 As Long = (8)
    ''' <summary>
    ''' These reuse the Windows DEVMODE paper-size numbers: DMPAPER_A3 is 8, A4 9, A5 11, B4 12, B5
    ''' 13, JAPANESE_POSTCARD 43, 10X11 45 and 15X11 46. 256 is DMPAPER_USER, the custom-size code.
    ''' They are listed out of numeric order, so the gaps at 10 and 14 to 42 are not sizes this
    ''' module defines.
    ''' </summary>
    Public Const JV_SIZE_B4 As Long = (12)
    Public Const JV_SIZE_A4 As Long = (9)
    Public Const JV_SIZE_B5 As Long = (13)
    Public Const JV_SIZE_A5 As Long = (11)
    Public Const JV_SIZE_HAGAKI As Long = (43)
    Public Const JV_SIZE_15X11 As Long = (46)
    Public Const JV_SIZE_10X11 As Long = (45)
    Public Const JV_SIZE_FREE As Long = (256)

    '------ jvGetString() mode ------
    Public Const JV_FORM_NAME As Long = (1)
    Public Const JV_FORM_CREATOR As Long = (2)
    Public Const JV_FORM_COMMENT As Long = (3)
    Public Const JV_PRINTER_NAME As Long = (4)
    Public Const JV_DEFAULT_PRINTER_NAME As Long = (6)
    Public Const JV_EMBEDERROR_FONT As Long = (11)

    ''' <summary>
    ''' JV_FIELD_INFO has the same value, 6, as JV_DEFAULT_PRINTER_NAME just above. Which one is
    ''' meant depends entirely on the function that receives it, such as jvGetString,
    ''' jvGetFormString or jvGetFieldString, each of which takes its own mode.
    ''' </summary>
    Public Const JV_FORM_QUERY As Long = (5)
    Public Const JV_FIELD_INFO As Long = (6)

    Public Const JV_FLD_QUERY As Long = 3

    ' for jvSetFont FntStyle
    Public Const JV_FONT_SIZE As Long = 1
    Public Const JV_FONT_BOLD As Long = 2
    Public Const JV_FONT_ITALIC As Long = 3
    Public Const JV_TEXT_ALIGNMENT As Long = 4
    Public Const JV_TEXT_UNDERLINE As Long = 5
    Public Const JV_TEXT_DELETELINE As Long = 6
    Public Const JV_UNDERLINE_DISTANCE As Long = 9

    ' for jvSetFont  tincolor underline deleteline
    Public Const JV_LINE_OFF As Long = 0
    ''' <summary>
    ''' Unlike the JV_PS_ pen styles, 0 here means no line and solid is 5, while dash through
    ''' dash-dot-dot keep the values 1 to 4. A JV_PS_SOLID (0) passed where one of these is expected
    ''' would read as JV_LINE_OFF.
    ''' </summary>
    Public Const JV_LINE_DASH As Long = 1
    Public Const JV_LINE_DOT As Long = 2
    Public Const JV_LINE_DASHDOT As Long = 3
    Public Const JV_LINE_DASHDOTDOT As Long = 4
    Public Const JV_LINE_SOLID As Long = 5
    Public Const JV_LINE_DOUBLE As Long = 6
    Public Const JV_LINE_WIDE As Long = 7

    ' for jvSetFont distance  -50  +50
    Public Const JV_DISTANCE_MIN As Long = -50
    ''' <summary>
    ''' These bound JV_UNDERLINE_DISTANCE to the range -50 to 50 inclusive. Nothing in this module
    ''' clamps a caller's value to that range before it reaches the DLL.
    ''' </summary>
    Public Const JV_DISTANCE_MAX As Long = 50

    ' for jvSetFieldLng(lmode)
    Public Const JV_FLD_GRIDCOLS As Long = 11
    ''' <summary>
    ''' These are values for the lmode argument of jvSetFieldLong, which takes a field name, this
    ''' mode and an Integer lvalue.
    ''' </summary>
    Public Const JV_FLD_GRIDROWS As Long = 12

    ' for jvdrawBox (RoundKindはOR)
    Public Const JV_ROUND_LT As Long = 1
    ''' <summary>
    ''' Each corner is its own bit, so Or joins them. JV_ROUND_LT Or JV_ROUND_RB is 1 Or 8 = 9, and
    ''' all four corners give 15.
    ''' </summary>
    Public Const JV_ROUND_RT As Long = 2
    Public Const JV_ROUND_LB As Long = 4
    Public Const JV_ROUND_RB As Long = 8

    ' for jvDrawArc
    Public Const JV_ARC_ARC As Long = 1
    Public Const JV_ARC_PIE As Long = 2
    Public Const JV_ARC_CHORD As Long = 3

    ' for jvDrawPolygon
    Public Const JV_POLYGON As Long = 1
    ''' <summary>
    ''' JV_POLYGON and JV_BEZIER fit jvDrawPolygon's polymode, and JV_POLY_CLOSE and JV_POLY_OPEN
    ''' fit its pclose. Both pairs are 1 and 0 and both parameters are Integer, so swapping the two
    ''' arguments still compiles without complaint.
    ''' </summary>
    Public Const JV_BEZIER As Long = 0
    Public Const JV_POLY_CLOSE As Long = 1
    Public Const JV_POLY_OPEN As Long = 0

    ' for jvDrawBarcode
    Public Const JV_BAR_JAN13 As Long = 1
    ''' <summary>
    ''' These are values for jvDrawBarcode's codetype argument. The numbering skips 6, and JV_BAR_QR
    ''' (10) and JV_BAR_QRCODE (11) are distinct codes despite their similar names.
    ''' </summary>
    Public Const JV_BAR_JAN8 As Long = 2
    Public Const JV_BAR_CODE39 As Long = 3
    Public Const JV_BAR_NW7 As Long = 4
    Public Const JV_BAR_ITF As Long = 5
    Public Const JV_BAR_CODE128 As Long = 7
    Public Const JV_BAR_CST As Long = 8
    Public Const JV_BAR_UPC As Long = 9
    Public Const JV_BAR_QR As Long = 10
    Public Const JV_BAR_QRCODE As Long = 11
    Public Const JV_BAR_MICROQR As Long = 12
    Public Const JV_BAR_PDF417 As Long = 13
    Public Const JV_BAR_MICROPDF417 As Long = 14

    ' for jvDrawBarcode(チェックデジット) 
    Public Const JV_CHECK_OFF As Long = 0
    Public Const JV_CHECK_ON As Long = 1

    ' for jvDrawBarcode(QR誤り訂正レベル)
    Public Const JV_QR_LEVEL_L As Long = 0
    ''' <summary>
    ''' L, M, Q and H are the four error-correction levels defined by the QR Code standard, numbered
    ''' 0 to 3 in rising order of redundancy.
    ''' </summary>
    Public Const JV_QR_LEVEL_M As Long = 1
    Public Const JV_QR_LEVEL_Q As Long = 2
    Public Const JV_QR_LEVEL_H As Long = 3

    ' for jvDrawBarcode(QR形式)
    Public Const JV_QR_TYPE_AUTO As Long = 0

    ' for jvDrawBarcode(QRマスクNo)
    Public Const JV_QR_MASKNO_AUTO As Long = 8

    ' for jvDrawBarcode(構造連結モードの連結数)
    Public Const JV_QR_KATABAN_M1 As Long = 1
    Public Const JV_QR_KATABAN_M2 As Long = 2
    Public Const JV_QR_KATABAN_M3 As Long = 3
    Public Const JV_QR_KATABAN_M4 As Long = 4

    ' for jvDrawBarcode(PDF417誤り訂正レベル)
    Public Const JV_PDF417_ERROR_AUTO As Long = 9

    ' for jvDrawBarcode(MicroPDF417シンボルサイズ)
    Public Const JV_MICROPDF417_SIZE_AUTO As Long = (0)
    ''' <summary>
    ''' Each size code is its position in the list, counted after AUTO at 0. The groups by leading
    ''' digit run 1 to 6 (six 1X sizes), 7 to 13 (seven 2X), 14 to 23 (ten 3X) and 24 to 34 (eleven
    ''' 4X). So JV_MICROPDF417_SIZE_3X12 is 17.
    ''' </summary>
    Public Const JV_MICROPDF417_SIZE_1X11 As Long = (1)
    Public Const JV_MICROPDF417_SIZE_1X14 As Long = (2)
    Public Const JV_MICROPDF417_SIZE_1X17 As Long = (3)
    Public Const JV_MICROPDF417_SIZE_1X20 As Long = (4)
    Public Const JV_MICROPDF417_SIZE_1X24 As Long = (5)
    Public Const JV_MICROPDF417_SIZE_1X28 As Long = (6)
    Public Const JV_MICROPDF417_SIZE_2X8 As Long = (7)
    Public Const JV_MICROPDF417_SIZE_2X11 As Long = (8)
    Public Const JV_MICROPDF417_SIZE_2X14 As Long = (9)
    Public Const JV_MICROPDF417_SIZE_2X17 As Long = (10)
    Public Const JV_MICROPDF417_SIZE_2X20 As Long = (11)
    Public Const JV_MICROPDF417_SIZE_2X23 As Long = (12)
    Public Const JV_MICROPDF417_SIZE_2X26 As Long = (13)
    Public Const JV_MICROPDF417_SIZE_3X6 As Long = (14)
    Public Const JV_MICROPDF417_SIZE_3X8 As Long = (15)
    Public Const JV_MICROPDF417_SIZE_3X10 As Long = (16)
    Public Const JV_MICROPDF417_SIZE_3X12 As Long = (17)
    Public Const JV_MICROPDF417_SIZE_3X15 As Long = (18)
    Public Const JV_MICROPDF417_SIZE_3X20 As Long = (19)
    Public Const JV_MICROPDF417_SIZE_3X26 As Long = (20)
    Public Const JV_MICROPDF417_SIZE_3X32 As Long = (21)
    Public Const JV_MICROPDF417_SIZE_3X38 As Long = (22)
    Public Const JV_MICROPDF417_SIZE_3X44 As Long = (23)
    Public Const JV_MICROPDF417_SIZE_4X4 As Long = (24)
    Public Const JV_MICROPDF417_SIZE_4X6 As Long = (25)
    Public Const JV_MICROPDF417_SIZE_4X8 As Long = (26)
    Public Const JV_MICROPDF417_SIZE_4X10 As Long = (27)
    Public Const JV_MICROPDF417_SIZE_4X12 As Long = (28)
    Public Const JV_MICROPDF417_SIZE_4X15 As Long = (29)
    Public Const JV_MICROPDF417_SIZE_4X20 As Long = (30)
    Public Const JV_MICROPDF417_SIZE_4X26 As Long = (31)
    Public Const JV_MICROPDF417_SIZE_4X32 As Long = (32)
    Public Const JV_MICROPDF417_SIZE_4X38 As Long = (33)
    Public Const JV_MICROPDF417_SIZE_4X44 As Long = (34)

    ' for jvDrawGraph Mode
    Public Const JV_GRAPH_COL As Long = 1
    Public Const JV_GRAPH_BAR As Long = 2
    Public Const JV_GRAPH_PIE As Long = 3
    Public Const JV_GRAPH_RADAR As Long = 4
    Public Const JV_GRAPH_AREA As Long = 5
    Public Const JV_GRAPH_SCATTER As Long = 6
    Public Const JV_GRAPH_LINE As Long = 7

    ' for jvDrawGraph(lngInfo Data No=1) 
    Public Const JV_POINT_NONE As Long = 0
    Public Const JV_POINT_BOX As Long = 1
    Public Const JV_POINT_CIRCLE As Long = 2
    Public Const JV_POINT_TRIANGLE1 As Long = 3
    Public Const JV_POINT_TRIANGLE2 As Long = 4
    Public Const JV_POINT_LOZENGE As Long = 5

    ' jvSetFont() Align　文字の配置
    Public Const JV_TEXT_LEFT As Long = 0
    Public Const JV_TEXT_RIGHT As Long = 1
    Public Const JV_TEXT_CENTER As Long = 2
    Public Const JV_TEXT_EVEN As Long = 3

    ' jvSetFont() Angle　文字の表示角度
    Public Const JV_ANGLE0 As Long = 0
    ''' <summary>
    ''' These count quarter turns, not degrees. JV_ANGLE270 is 3, meaning 3 × 90, so a raw 90 passed
    ''' as jvSetFont's fangle is not one of these codes.
    ''' </summary>
    Public Const JV_ANGLE90 As Long = 1
    Public Const JV_ANGLE180 As Long = 2
    Public Const JV_ANGLE270 As Long = 3

    ' jvDrawText() LineFeed 文字の折り返しモード
    Public Const JV_LF_U2D As Long = 0
    Public Const JV_LF_D2U As Long = 1
    Public Const JV_LF_NULL As Long = 2

    ' jvDrawText() KinsokuMode 禁則処理モード
    Public Const JV_KINSOKU_OFF As Long = 0
    Public Const JV_KINSOKU_ON As Long = 1

    ' JV_WORDLAP_OFF, JV_WORDLAP_ON jvDrawText() wordlap
    Public Const JV_WORDLAP_OFF As Long = 0
    Public Const JV_WORDLAP_ON As Long = 1

    ' JV_ITALIC_OFF, JV_ITALIC_ON  SetFont() ItalicFont
    Public Const JV_ITALIC_OFF As Long = 0
    ''' <summary>
    ''' On is 1 here, as for bold, kinsoku and wordlap. The JVIEW_ switches below use -1 for on
    ''' instead. Because CInt(True) is -1 in Visual Basic, passing a Boolean converted to Integer as
    ''' italicfont gives -1, not JV_ITALIC_ON.
    ''' </summary>
    Public Const JV_ITALIC_ON As Long = 1

    ' JV_BOLD_OFF, JV_BOLD_ON      SetFont() BoldFont
    Public Const JV_BOLD_OFF As Long = 0
    Public Const JV_BOLD_ON As Long = 1

    ' for jvGetPrinterStatus
    Public Const JV_JOBSTATUS_PAUSED As Long = 1
    ''' <summary>
    ''' Each status is a distinct power of two from 1 to 128, so several can be set at once and are
    ''' tested bit by bit with And. For example, 24 And JV_JOBSTATUS_PRINTING is 16, which is
    ''' nonzero, while 24 And JV_JOBSTATUS_ERROR is 0.
    ''' </summary>
    Public Const JV_JOBSTATUS_ERROR As Long = 2
    Public Const JV_JOBSTATUS_DELETING As Long = 4
    Public Const JV_JOBSTATUS_SPOOLING As Long = 8
    Public Const JV_JOBSTATUS_PRINTING As Long = 16
    Public Const JV_JOBSTATUS_OFFLINE As Long = 32
    Public Const JV_JOBSTATUS_PAPEROUT As Long = 64
    Public Const JV_JOBSTATUS_PRINTED As Long = 128

    ' for jvSetJobStatus
    Public Const JV_JOBCONTROL_PAUSE As Long = 1
    ''' <summary>
    ''' Unlike the status bits, these are plain sequential commands for a single command argument.
    ''' Or-ing them is meaningless: PAUSE Or RESUME is 1 Or 2 = 3, which is JV_JOBCONTROL_CANCEL.
    ''' </summary>
    Public Const JV_JOBCONTROL_RESUME As Long = 2
    Public Const JV_JOBCONTROL_CANCEL As Long = 3
    Public Const JV_JOBCONTROL_RESTART As Long = 4



    ''' <summary>
    ''' The only parameter named temporary in this module is jvSetDevMode's, an Integer that takes 1
    ''' or 0.
    ''' </summary>
    Public Const JV_TEMPORARY_ON As Long = 1
    Public Const JV_TEMPORARY_OFF As Long = 0

    ' for color    jvSetLng( JV_COLOR_MODE,on );
    Public Const JV_COLOR_BLACK As Long = &H0           ' black
    ''' <summary>
    ''' These are laid out like a Windows COLORREF, with red in the lowest byte, green in the next
    ''' and blue in the third. Adding components mixes colours: &amp;HFF + &amp;HFF00 = &amp;HFFFF
    ''' is red plus green, and &amp;H808080 has all three at 128.
    ''' </summary>
    Public Const JV_COLOR_WHITE As Long = &HFFFFFF      ' white
    Public Const JV_COLOR_RED As Long = &HFF            ' RED
    Public Const JV_COLOR_GREEN As Long = &HFF00        ' Green
    Public Const JV_COLOR_BLUE As Long = &HFF0000       ' Blue
    Public Const JV_COLOR_LIGHTGRAY As Long = &HC0C0C0  ' LightGray
    Public Const JV_COLOR_GRAY As Long = &H808080       ' GRay
    Public Const JV_COLOR_DARKGRAY As Long = &H404040   ' Dark Gray

    ' for jvsetFont
    Public Const JV_PDF_OWNER_PASSWORD As Long = (20)
    Public Const JV_PDF_USER_PASSWORD As Long = (21)
    Public Const JV_PDF_AUTHOR As Long = (22)
    Public Const JV_PDF_CREATOR As Long = (23)
    Public Const JV_PDF_TITLE As Long = (24)
    Public Const JV_PDF_SUBJECT As Long = (25)
    Public Const JV_PDF_KEYWORD As Long = (26)

    ''' <summary>
    ''' JV_PRNINFO_SPOOL_TYPE is mode 1 and pairs with the three JV_PRNINFO_SPTYPE_ values. Modes 2
    ''' to 5 pair with JV_PRNINFO_VALUE_ON and _OFF, per the headings. All of them are passed
    ''' through the Integer mode and lvalue of jvSetPrinterLong.
    ''' </summary>
    Public Const JV_PRNINFO_SPOOL_TYPE As Long = 1

    ' SetPrinterLon( )
    Public Const JV_PRNINFO_SPTYPE_DIRECT As Long = 1
    Public Const JV_PRNINFO_SPTYPE_PRINTIMMEDIATELY As Long = 2
    Public Const JV_PRNINFO_SPTYPE_QUEUED_ALL As Long = 3

    Public Const JV_PRNINFO_ENABLE_DEVQ As Long = 2
    Public Const JV_PRNINFO_DO_COMPLETE_FIRST As Long = 3
    Public Const JV_PRNINFO_KEEPPRINTEDJOBS As Long = 4
    Public Const JV_PRNINFO_EMF_SPOOL As Long = 5

    ' SetPrinterLon( スプール設定 true/false )
    Public Const JV_PRNINFO_VALUE_ON As Long = 1
    Public Const JV_PRNINFO_VALUE_OFF As Long = 0

    Public Const JV_PRNSTR_SERVER As Long = 1
    ''' <summary>
    ''' Each _ALL mode is its single counterpart plus 3: SERVER 1 becomes SERVER_ALL 4, PROCESSOR 2
    ''' becomes 5, and DATATYPE 3 becomes 6.
    ''' </summary>
    Public Const JV_PRNSTR_PROCESSOR As Long = 2
    Public Const JV_PRNSTR_DATATYPE As Long = 3
    Public Const JV_PRNSTR_SERVER_ALL As Long = 4
    Public Const JV_PRNSTR_PROCESSOR_ALL As Long = 5
    Public Const JV_PRNSTR_DATATYPE_ALL As Long = 6

    Public Const JV_PDF_ENCRIPT_LEVEL As Long = 41
    ''' <summary>
    ''' JV_PDF_ENCRIPT_LEVEL (41) takes JV_PDFKEY_ENCRIPT_RCH (3) or _RCL (2). The four
    ''' JV_PDF_ENABLE_ modes, 42 to 45, take JV_PDFKEY_SEC_ENABLE (1) or _DISABLE (0).
    ''' </summary>
    Public Const JV_PDFKEY_ENCRIPT_RCH As Long = 3
    Public Const JV_PDFKEY_ENCRIPT_RCL As Long = 2
    Public Const JV_PDF_ENABLE_PRINT As Long = 42
    Public Const JV_PDF_ENABLE_EDIT_ALL As Long = 43
    Public Const JV_PDF_ENABLE_COPY As Long = 44
    Public Const JV_PDF_ENABLE_EDIT As Long = 45
    Public Const JV_PDFKEY_SEC_ENABLE As Long = 1
    Public Const JV_PDFKEY_SEC_DISABLE As Long = 0
    Public Const JV_COLLATE_ON As Long = 1
    Public Const JV_COLLATE_OFF As Long = 0
    Public Const JV_ALLOWSELECT_ON As Long = 1
    Public Const JV_ALLOWSELECT_OFF As Long = 0

    ' 印刷機能
    Public Const JVIEW_GOOD As Long = 0
    Public Const JVIEW_OUTDEVICE_NONE As Long = (0)
    ''' <summary>
    ''' JVIEW_OUTDEVICE_RDF and JVIEW_OUTDEVICE_PDF carry the same numbers as JV_RDF (5) and JV_PDF
    ''' (9), and JVIEW_OUTDEVICE_NONE shares 0 with JVIEW_GOOD.
    ''' </summary>
    Public Const JVIEW_OUTDEVICE_RDF As Long = (5)
    Public Const JVIEW_OUTDEVICE_PDF As Long = (9)
    ''' <summary>
    ''' -1 is the Integer value of Visual Basic True and 0 that of False, so CInt(someBoolean)
    ''' yields exactly one of each SHOW/HIDE, LOCK/UNLOCK or ON/OFF pair below.
    ''' </summary>
    Public Const JVIEW_TOOLBAR_SHOW As Long = -1
    Public Const JVIEW_TOOLBAR_HIDE As Long = 0
    Public Const JVIEW_BORDERSTYLE_3D As Long = (0)
    Public Const JVIEW_BORDERSTYLE_HIDE As Long = (1)
    Public Const JVIEW_BORDERSTYLE_AUTO As Long = (2)
    Public Const JVIEW_LOCK As Long = -1
    Public Const JVIEW_UNLOCK As Long = 0
    Public Const JVIEW_FIELDFRAME_SHOW As Long = -1
    Public Const JVIEW_FIELDRRAME_HIDE As Long = 0
    Public Const JVIEW_POPUPMENU_SHOW As Long = -1
    Public Const JVIEW_POPUPMENU_HIDE As Long = 0
    Public Const JVIEW_DRAG_ON As Long = -1
    Public Const JVIEW_DRAG_OFF As Long = 0
    Public Const JVIEW_CHARSET_SHIFTJIS As Long = 0
    Public Const JVIEW_CHARSET_UNICODE As Long = 1

    ' レイアウト
    Public Const JVIEW_LAYOUT_STANDARD As Long = 0
    Public Const JVIEW_LAYOUT_SINGLEPAGE As Long = 1
    Public Const JVIEW_LAYOUT_MULTIPAGE As Long = 2
    ' 読み込み、書込み
    Public Const JVIEW_WRITEFILE As Long = 0
    Public Const JVIEW_READFILE As Long = 1


    ' for jvSetFont( , ,italic ,still , , )
    Public Const JV_PDF_ENCRIPT_RCH As String = ("3")
    Public Const JV_PDF_ENCRIPT_RCL As String = ("2")
    Public Const JV_PDF_SEC_ENABLE As String = ("1")
    Public Const JV_PDF_SEC_DISABLE As String = ("0")


    ' ------ 戻り値 ------
    Public Const JV_ERR_JVOPEN As Long = (-1)
    ''' <summary>
    ''' Every error code is negative, so a result below 0 is a failure and can be matched against
    ''' these names. JV_ERR_JVOPEN and JV_ERR_JVCREATE are both -1, so that value alone does not say
    ''' which call produced it.
    ''' </summary>
    Public Const JV_ERR_PARAMETER As Long = (-2)
    Public Const JV_ERR_JOBID As Long = (-3)
    Public Const JV_ERR_MEMORY As Long = (-4)

    ' ------ jvOpen( ), jvSetDevMode( ALL) ------
    Public Const JV_ERR_PRINTERNAME As Long = (-10)
    Public Const JV_ERR_DRVSET As Long = (-11)
    Public Const JV_ERR_PRINTDLG_CANCEL As Long = (-12)
    Public Const JV_ERR_CREATEDC As Long = (-13)
    Public Const JV_ERR_STARTDOC As Long = (-14)
    Public Const JV_ERR_ENDDOC As Long = (-15)
    Public Const JV_ERR_ABORTDOC As Long = (-16)
    Public Const JV_ERR_ENUMPRINTER As Long = (-17)
    Public Const JV_ERR_SP_OUTOFDISK As Long = (-18)
    Public Const JV_ERR_SP_OUTOFMEMORY As Long = (-19)
    Public Const JV_ERR_DEVMODEGET As Long = (-20)

    ' ------ jvSetForm( ), jvSetSection( ) ------
    Public Const JV_ERR_PAGENO As Long = (-21)
    Public Const JV_ERR_PAGEKEY As Long = (-22)

    ' ------ jvStartDoc( ), jvEndDoc( ), jvAbortDoc( ) ------
    Public Const JV_ERR_STARTPAGE As Long = (-23)
    Public Const JV_ERR_DELETEDC As Long = (-24)
    Public Const JV_ERR_PRNSETUP As Long = (-25)

    ' ------ jvSetxxxx( ), jvDrawXxxx( ) ------
    Public Const JV_ERR_OPEN_NOT_EXEC As Long = (-30)
    ''' <summary>
    ''' These codes name the state a set or draw call needs: an open handle (-30), a started
    ''' document (-32) and a started page (-33). The DLL thus reports calls made out of the order
    ''' open, start document, draw, end page, end document.
    ''' </summary>
    Public Const JV_ERR_STARTDOC_ALREADY_EXEC As Long = (-31)
    Public Const JV_ERR_STARTDOC_NOT_EXEC As Long = (-32)
    Public Const JV_ERR_STARTPAGE_NOT_EXEC As Long = (-33)
    Public Const JV_ERR_ENDPAGE_NOT_EXEC As Long = (-34)
    Public Const JV_ERR_SP_ENDPAGE As Long = (-35)
    Public Const JV_ERR_PRINTSET_ALREADY_EXEC As Long = (-36)
    Public Const JV_ERR_DEVCAPS As Long = (-37)

    ' ------ jvSetForm( ), jvDrawForm( )
    Public Const JV_ERR_FORM_FORMAT As Long = (-40)
    Public Const JV_ERR_FORM_VERSION As Long = (-41)
    Public Const JV_ERR_OPEN_FILE As Long = (-42)
    Public Const JV_ERR_READ_FILE As Long = (-43)
    Public Const JV_ERR_WRITE_FILE As Long = (-44)
    Public Const JV_ERR_CREATE_FILE As Long = (-45)

    ' ------ jvDrawXxxx( ) ------
    Public Const JV_ERR_CREATEPEN As Long = (-50)
    Public Const JV_ERR_CREATEBRUSH As Long = (-51)
    Public Const JV_ERR_DRAW_MOVETOEX As Long = (-52)
    Public Const JV_ERR_DRAW_LINETO As Long = (-53)
    Public Const JV_ERR_DRAW_RECTANGLE As Long = (-54)
    Public Const JV_ERR_DRAW_POLYBEZIERTO As Long = (-55)
    Public Const JV_ERR_DRAW_BEGINPATH As Long = (-56)
    Public Const JV_ERR_DRAW_ENDPATH As Long = (-57)
    Public Const JV_ERR_DRAW_STROKE As Long = (-58)
    Public Const JV_ERR_DRAW_ELLIPSE As Long = (-59)
    Public Const JV_ERR_DRAW_ARC As Long = (-60)
    Public Const JV_ERR_DRAW_POLYGON As Long = (-61)
    Public Const JV_ERR_DRAW_POLYLINE As Long = (-62)
    Public Const JV_ERR_DRAW_POLYBEZIER As Long = (-63)
    Public Const JV_ERR_DRAW_BITMAP As Long = (-64)
    Public Const JV_ERR_BAR_CODE As Long = (-65)
    Public Const JV_ERR_BAR_LENGTH As Long = (-66)
    Public Const JV_ERR_DRAW_GRAPH As Long = (-67)
    Public Const JV_ERR_CREATEFONT As Long = (-68)

    ' ------ jvSetFieldxxxx( ) ------
    Public Const JV_ERR_FIELD_NAME As Long = (-70)
    Public Const JV_ERR_FIELD_FORMAT As Long = (-71)
    Public Const JV_ERR_FIELD_OVERFLOW As Long = (-72)

    ' ------ jvSteFieldImage( ) ------
    Public Const JV_ERR_IMAGE_FNAME As Long = (-90)

    ' ------ jvGetAllJobInfo, jvGetJobInfo, jvGetJobStatus, jvSetJobStatus ------
    Public Const JV_ERR_OPEN_PRINTER As Long = (-91)
    Public Const JV_ERR_GET_JOB As Long = (-92)
    Public Const JV_ERR_SET_JOB As Long = (-93)
    Public Const JV_ERR_JOB_ID As Long = (-94)
    Public Const JV_ERR_GET_PRINTER As Long = (-95)

    ' ------ jvOpen( ) ------
    Public Const JV_ERR_OPEN_PARAM As Long = (-100)
    Public Const JV_ERR_OPEN_HWND As Long = (-101)
    Public Const JV_ERR_OPEN_WINHDC As Long = (-102)
    Public Const JV_ERR_OPEN_STDPRN As Long = (-103)
    Public Const JV_ERR_OPEN_PRNCREATEDC As Long = (-104)
    Public Const JV_ERR_OPEN_MEMORY As Long = (-105)
    Public Const JV_ERR_OPEN_PRNDPI As Long = (-106)
    Public Const JV_ERR_OPEN_WINDPI As Long = (-107)

    Public Const JV_ERR_CREATE_RDF As Long = (-111)

    Public Const JV_ERR_FILE_FORMAT As Long = (-116)
    Public Const JV_ERR_CREATE_PDF As Long = (-123)

    Public Const JV_ERR_FONTEMBED_FILE As Long = (-124)
    Public Const JV_ERR_FONTEMBED_CODE As Long = (-125)
    Public Const JV_ERR_SECTIONKEY As Long = (-126)

    Public Const JV_ERR_OUTOFRANGE As Long = (-127)
    Public Const JV_ERR_GETPRINTER_INFO As Long = (-128)
    Public Const JV_ERR_SETPRINTER_INFO As Long = (-129)

    ' ------ jvSetSection　返り値 ------
    Public Const JV_REQ_ENDPAGE As Long = (1)


    ' The strings the reports pass are marked LPStr (in only): Mono copies a plain ByVal String back
    ' into the caller's variable byte-for-char, which breaks or throws on non-ASCII text. retbarcode
    ' is a VBByRefStr buffer, as Mono cannot marshal a ByRef String (ANSI BSTR).
    ''' <summary>
    ''' Declare statements that name neither Ansi nor Unicode marshal String parameters as ANSI text
    ''' in the system code page, so characters that page cannot hold are lost; the Unicode
    ''' declarations further down pass UTF-16. The DLL is loaded at the first call, not at start-up.
    ''' A missing file, or a process whose bitness differs from the DLL, therefore fails at that
    ''' first call with an exception. Window and device-context handles are IntPtr here so they keep
    ''' their full width in a 64-bit process.
    ''' </summary>
    Declare Function jvCreate Lib "jvrapi100.dll" (outdev As Integer, hwnd As IntPtr, prnHdc As IntPtr, winHdc As IntPtr, width As Integer, height As Integer, <MarshalAs(UnmanagedType.LPStr)> outFname As String) As Integer
    ''' <summary>
    ''' The pid taken here and by most calls below is a plain Integer, the same type jvCreate
    ''' returns. A jvCreate result of JV_ERR_JVCREATE (-1) is a failure code, not a value to pass on
    ''' as pid.
    ''' </summary>
    Declare Function jvClose Lib "jvrapi100.dll" (pid As Integer) As Integer
    ''' <summary>
    ''' temporary takes JV_TEMPORARY_ON (1) or JV_TEMPORARY_OFF (0). prnName and devMode are plain
    ''' ByVal Strings, so they are passed as ANSI text.
    ''' </summary>
    Declare Function jvSetDevMode Lib "jvrapi100.dll" (pid As Integer, temporary As Integer, prnName As String, devMode As String) As Integer
    Declare Function jvPrintDialogEx Lib "jvrapi100.dll" (pid As Integer, prnCode As String, bufLen As Integer, ByRef rval As String) As Integer
    Declare Function jvStartDoc Lib "jvrapi100.dll" (pid As Integer, <MarshalAs(UnmanagedType.LPStr)> docname As String, <MarshalAs(UnmanagedType.LPStr)> outFname As String) As Integer
    Declare Function jvEndPage Lib "jvrapi100.dll" (pid As Integer) As Integer
    Declare Function jvEndDoc Lib "jvrapi100.dll" (pid As Integer) As Integer
    Declare Function jvAbortDoc Lib "jvrapi100.dll" (pid As Integer) As Integer
    Declare Function jvSetForm Lib "jvrapi100.dll" (pid As Integer, <MarshalAs(UnmanagedType.LPStr)> fname As String, pageno As Integer, pagekey As String, dscale As Integer, mgx As Integer, mgy As Integer) As Integer
    ''' <summary>
    ''' Besides the negative errors, jvSetSection can return JV_REQ_ENDPAGE (1) per its heading. The
    ''' result must be checked for &lt; 0 and for = 1 separately, since a positive result here is a
    ''' request rather than success data.
    ''' </summary>
    Declare Function jvSetSection Lib "jvrapi100.dll" (pid As Integer, secname As String) As Integer
    Declare Function jvDrawForm Lib "jvrapi100.dll" (pid As Integer, mode As Integer) As Integer
    Declare Function jvDrawSection Lib "jvrapi100.dll" (pid As Integer, mode As Integer) As Integer
    Declare Function jvGetPrinterName Lib "jvrapi100.dll" (bufLen As Integer, ByRef svalue As String) As Integer
    Declare Function jvGetPrinterDevMode Lib "jvrapi100.dll" (prnName As String, bufLen As Integer, ByRef svalue As String) As Integer
    Declare Function jvSetLong Lib "jvrapi100.dll" (pid As Integer, mode As Integer, lvalue As Integer) As Integer
    Declare Function jvSetString Lib "jvrapi100.dll" (pid As Integer, mode As Integer, ByRef svalue As String) As Integer
    ''' <summary>
    ''' The requested setting comes back as the function result itself. mode must come from the
    ''' jvGetLng table, not the jvSetLng one, because their numbers overlap: 6 is JV_PAGE_COUNT here
    ''' but JV_COLOR_MODE there.
    ''' </summary>
    Declare Function jvGetLong Lib "jvrapi100.dll" (pid As Integer, mode As Integer) As Integer
    Declare Function jvGetString Lib "jvrapi100.dll" (pid As Integer, mode As Integer, ByRef svalue As String) As Integer
    Declare Function jvGetFieldPoint Lib "jvrapi100.dll" (pid As Integer, fldname As String, ByRef svalue As String) As Integer
    Declare Function jvSetFont Lib "jvrapi100.dll" (pid As Integer, fname As String, fntsize As Integer, italicfont As Integer, boldfont As Integer, xscale As Integer, fangle As Integer) As Integer
    Declare Function jvMakeDevFile Lib "jvrapi100.dll" (prnName As String, fileName As String) As Integer
    Declare Function jvGetFormString Lib "jvrapi100.dll" (pid As Integer, mode As Integer, bufLen As Integer, ByRef svalue As String) As Integer
    Declare Function jvGetFieldString Lib "jvrapi100.dll" (pid As Integer, fieldName As String, mode As Integer, bufLen As Integer, ByRef svalue As String) As Integer
    Declare Function jvGetFieldLong Lib "jvrapi100.dll" (pid As Integer, fieldName As String, mode As Integer) As Integer
    ''' <summary>
    ''' The In and Out attributes make the marshaler copy the array's contents back after the call,
    ''' so the DLL can fill it. No length is passed, so the caller's array must already be at least
    ''' as large as whatever the DLL writes into it.
    ''' </summary>
    Declare Function jvGetDocument Lib "jvrapi100.dll" (pid As Integer, <[In](), Out()> docData() As Byte) As Integer

    ''' <summary>
    ''' These printer-level calls, like the job calls further down, identify their target by a
    ''' printer name String rather than by a pid.
    ''' </summary>
    Declare Function jvSetPrinterLong Lib "jvrapi100.dll" (prnName As String, mode As Integer, lvalue As Integer) As Integer
    Declare Function jvGetPrinterLong Lib "jvrapi100.dll" (prnName As String, mode As Integer) As Integer
    Declare Function jvSetPrinterString Lib "jvrapi100.dll" (sval As String, mode As Integer, ByRef buffer As String) As Integer
    Declare Function jvGetPrinterString Lib "jvrapi100.dll" (sval As String, mode As Integer, buflen As Integer, ByRef buffer As String) As Integer

    Declare Function jvDrawLine Lib "jvrapi100.dll" (pid As Integer, sx As Integer, sy As Integer, ex As Integer, ey As Integer) As Integer
    Declare Function jvDrawBox Lib "jvrapi100.dll" (pid As Integer, sx As Integer, sy As Integer, ex As Integer, ey As Integer, rsize As Integer, rptr As Integer) As Integer
    Declare Function jvDrawEllipse Lib "jvrapi100.dll" (pid As Integer, sx As Integer, sy As Integer, ex As Integer, ey As Integer) As Integer
    Declare Function jvDrawArc Lib "jvrapi100.dll" (pid As Integer, sx As Integer, sy As Integer, ex As Integer, ey As Integer, sx2 As Integer, sy2 As Integer, ex2 As Integer, ey2 As Integer, arcMode As Integer) As Integer
    Declare Function jvDrawPolygon Lib "jvrapi100.dll" (pid As Integer, pclose As Integer, polymode As Integer, ByRef polypoint As String) As Integer
    Declare Function jvDrawText Lib "jvrapi100.dll" (pid As Integer, sx As Integer, sy As Integer, ex As Integer, ey As Integer, charpitch As Integer, linepitch As Integer, tformat As Integer, tangle As Integer, linefeed As Integer, kinsoku As Integer, wordlap As Integer, text As String) As Integer
    Declare Function jvDrawBarcode Lib "jvrapi100.dll" (pid As Integer, sx As Integer, sy As Integer, barheight As Integer, ByRef barsize As String, chargap As Integer, codetype As Integer, checkdigit As Integer, angle As Integer, barcode As String, ByRef retcode As String) As Integer
    Declare Function jvDrawImage Lib "jvrapi100.dll" (pid As Integer, sx As Integer, sy As Integer, ex As Integer, ey As Integer, imgDpi As Integer, backmode As Integer, imgFileName As String) As Integer
    ''' <summary>
    ''' The In attribute copies imageData to the DLL only, and nothing is copied back. imageLength
    ''' is passed separately from the array, so it must not exceed imageData.Length, or the DLL
    ''' would read past the bytes supplied.
    ''' </summary>
    Declare Function jvDrawImageData Lib "jvrapi100.dll" (pid As Integer, sx As Integer, sy As Integer, ex As Integer, ey As Integer, imgDpi As Integer, backmode As Integer, imageLength As Integer, <[In]()> imageData() As Byte) As Integer
    Declare Function jvDrawGraph Lib "jvrapi100.dll" (pid As Integer, graph As Integer, x As Integer, y As Integer, width As Integer, height As Integer, data As String, fontInfo As String, numInfo As String, info1 As String, info2 As String) As Integer

    Declare Function jvSetFieldText Lib "jvrapi100.dll" (pid As Integer, <MarshalAs(UnmanagedType.LPStr)> flname As String, <MarshalAs(UnmanagedType.LPStr)> text As String) As Integer
    Declare Function jvSetFieldGrid Lib "jvrapi100.dll" (pid As Integer, flname As String, row As Integer, text As String) As Integer
    Declare Function jvSetFieldBarcode Lib "jvrapi100.dll" (pid As Integer, <MarshalAs(UnmanagedType.LPStr)> flname As String, <MarshalAs(UnmanagedType.LPStr)> text As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef retbarcode As String) As Integer
    Declare Function jvSetFieldImage Lib "jvrapi100.dll" (pid As Integer, flname As String, text As String) As Integer
    ''' <summary>
    ''' This follows the same rule as jvDrawImageData: imageLength travels apart from the In-only
    ''' byte array and must not exceed its length.
    ''' </summary>
    Declare Function jvSetFieldImageData Lib "jvrapi100.dll" (pid As Integer, flname As String, imageLength As Integer, <[In]()> imageData() As Byte) As Integer
    Declare Function jvSetFieldGraph Lib "jvrapi100.dll" (pid As Integer, flname As String, text As String) As Integer
    Declare Function jvSetFieldLong Lib "jvrapi100.dll" (pid As Integer, flname As String, lmode As Integer, lvalue As Integer) As Integer

    ''' <summary>
    ''' jobid is an Integer job number within the named printer. The result of jvGetJobStatus can be
    ''' decoded with the JV_JOBSTATUS_ bits, and jvSetJobStatus takes one JV_JOBCONTROL_ value as
    ''' command.
    ''' </summary>
    Declare Function jvGetJobStatus Lib "jvrapi100.dll" (prnName As String, jobid As Integer) As Integer
    Declare Function jvGetJobInfo Lib "jvrapi100.dll" (prnName As String, jobid As Integer, bufLen As Integer, ByRef info As String) As Integer
    Declare Function jvGetAllJobInfo Lib "jvrapi100.dll" (prnName As String, bufLen As Integer, ByRef info As String) As Integer
    Declare Function jvSetJobStatus Lib "jvrapi100.dll" (prnName As String, jobid As Integer, command As Integer) As Integer

    ''' <summary>
    ''' Each W declaration takes the same other arguments in the same order as its ANSI namesake
    ''' (jvSetFieldText, jvSetFieldGrid, jvDrawText, jvSetString). Moving a call to the W form only
    ''' changes the String parameters to ByRef UTF-16.
    ''' </summary>
    Declare Unicode Function jvSetFieldTextW Lib "jvrapi100.dll" (pid As Integer, ByRef fieldName As String, ByRef text As String) As Integer
    Declare Unicode Function jvSetFieldGridW Lib "jvrapi100.dll" (pid As Integer, ByRef fieldName As String, row As Integer, ByRef text As String) As Integer
    Declare Unicode Function jvDrawTextW Lib "jvrapi100.dll" (pid As Integer, sx As Integer, sy As Integer, ex As Integer, ey As Integer, charPitch As Integer, linePitch As Integer, format As Integer, angle As Integer, lineFeed As Integer, kinsoku As Integer, wordlap As Integer, ByRef text As String) As Integer

    Declare Unicode Function jvSetStringW Lib "jvrapi100.dll" (pid As Integer, mode As Integer, ByRef svalue As String) As Integer

    ' --------------------------------------------------------------------------
    '    非推奨 API 
    ' --------------------------------------------------------------------------

    Declare Function jvOpen Lib "jvrapi100.dll" (outdev As Integer, hwnd As Integer, prnHdc As Integer, winHdc As Integer) As Integer
    Declare Function jvCreateBitmap Lib "jvrapi100.dll" (pid As Integer, bwidth As Integer, bheight As Integer) As Integer
    Declare Function jvPrintDialog Lib "jvrapi100.dll" (pid As Integer, ByRef retText As String) As Integer

End Module
