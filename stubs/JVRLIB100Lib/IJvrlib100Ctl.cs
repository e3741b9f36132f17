// Stand-in declaration of the print engine vendor's type-library interop interface
// JVRLIB100Lib.IJvrlib100Ctl, which 001's AxJvrlib100Ctl casts its control to. The vendor's
// interop assembly does not ship; this holds exactly the members the wrapper calls, so that 001
// builds. Properties carry the wrapper's DispIds; the methods' DispIds are unknown (the wrapper
// gives none). The GUID is chosen here (the control's CLSID is the coclass's).
using System.Runtime.InteropServices;

namespace JVRLIB100Lib
{
    [ComImport, Guid("c366646d-9b6b-4b85-af2d-89a29301a2d9"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IJvrlib100Ctl
    {
        [DispId(1)] string AllJobInfo { get; }
        [DispId(2)] string AllPrinterNames { get; }
        [DispId(3)] int BackMode { get; set; }
        [DispId(4)] string Barcode { get; }
        [DispId(5)] int BkColor { get; set; }
        [DispId(6)] int CharOverFlow { get; set; }
        [DispId(7)] int ColorMode { get; set; }
        [DispId(8)] int Copies { get; set; }
        [DispId(9)] string DocName { get; set; }
        [DispId(10)] int DrawFormMode { get; set; }
        [DispId(11)] string FieldName { get; set; }
        [DispId(12)] int FieldEx { get; }
        [DispId(13)] int FieldEy { get; }
        [DispId(14)] int FieldSx { get; }
        [DispId(15)] int FieldSy { get; }
        [DispId(16)] int FillPattern { get; set; }
        [DispId(17)] int FontAngle { get; set; }
        [DispId(18)] int FontBold { get; set; }
        [DispId(19)] int FontItalic { get; set; }
        [DispId(20)] string FontName { get; set; }
        [DispId(21)] int FontScale { get; set; }
        [DispId(22)] int FontSize { get; set; }
        [DispId(23)] string FormComment { get; }
        [DispId(24)] string FormCreator { get; }
        [DispId(25)] int FormHeight { get; }
        [DispId(26)] string FormName { get; set; }
        [DispId(27)] int FormOrient { get; }
        [DispId(28)] string FormPath { get; set; }
        [DispId(29)] int FormScale { get; set; }
        [DispId(30)] int FormSize { get; }
        [DispId(31)] string FormTitle { get; }
        [DispId(32)] int FormWidth { get; }
        [DispId(33)] int FrColor { get; set; }
        [DispId(34)] int FromPage { get; set; }
        [DispId(35)] string GridSeparator { get; set; }
        [DispId(36)] string ImageFileName { get; set; }
        [DispId(37)] int ImageHeight { get; set; }
        [DispId(38)] string ImagePath { get; set; }
        [DispId(39)] int ImageWidth { get; set; }
        [DispId(40)] int JobId { get; set; }
        [DispId(41)] string JobInfo { get; }
        [DispId(42)] int JobStatus { get; set; }
        [DispId(43)] int LastDllError { get; }
        [DispId(44)] int LastJobId { get; }
        [DispId(45)] int LeftMargin { get; set; }
        [DispId(46)] int LineStyle { get; set; }
        [DispId(47)] int LineWidth { get; set; }
        [DispId(48)] int MaxPage { get; set; }
        [DispId(49)] int MinPage { get; set; }
        [DispId(50)] string NumOverFlow { get; set; }
        [DispId(51)] int OutDevice { get; set; }
        [DispId(52)] string OutFileName { get; set; }
        [DispId(53)] int OutLine { get; set; }
        [DispId(54)] string PageKey { get; set; }
        [DispId(55)] int PageNo { get; set; }
        [DispId(56)] string PrinterDevMode { get; set; }
        [DispId(57)] string PrinterName { get; set; }
        [DispId(58)] int PrnHdc { get; set; }
        [DispId(59)] int SetPrinter { get; set; }
        [DispId(60)] int Temporary { get; set; }
        [DispId(61)] int ToPage { get; set; }
        [DispId(62)] int TopMargin { get; set; }
        [DispId(63)] int WinHdc { get; set; }
        [DispId(65)] int PageCount { get; }
        [DispId(66)] int FormXMargin { get; }
        [DispId(67)] int FormYMargin { get; }
        [DispId(68)] int PrinterXMargin { get; }
        [DispId(69)] int PrinterYMargin { get; }
        [DispId(70)] string FormQuery { get; }
        [DispId(71)] string FieldQuery { get; }
        [DispId(72)] int LabelPrint { get; }
        [DispId(73)] int LabelNo { set; }
        [DispId(74)] int LabelHNo { get; }
        [DispId(75)] int LabelVNo { get; }
        [DispId(76)] int LabelWidth { get; }
        [DispId(77)] int LabelHeight { get; }
        [DispId(78)] int LabelHGap { get; }
        [DispId(79)] int LabelVGap { get; }
        [DispId(80)] string FieldInfo { get; }
        [DispId(81)] int PrintMode { get; set; }
        [DispId(82)] object PdfData { get; }
        [DispId(83)] string BookMark { set; }
        [DispId(84)] int CharacterSet { get; set; }
        [DispId(85)] int GridCols { get; }
        [DispId(86)] int GridRows { get; }
        [DispId(87)] int PrinterError { get; }
        [DispId(88)] int SectionHeight { get; }
        [DispId(89)] int CurrentTop { get; set; }
        [DispId(90)] int DrawWidth { get; }
        [DispId(91)] int DrawHeight { get; }
        [DispId(92)] string SectionKey { get; set; }
        [DispId(93)] string PrinterDefaultName { get; }
        [DispId(94)] int Collate { get; set; }
        [DispId(95)] int AllowSelection { get; set; }
        [DispId(96)] object DocumentData { get; }
        [DispId(140)] int PrinterSpoolType { get; set; }
        [DispId(141)] int PrinterEnableDevq { get; set; }
        [DispId(142)] int PrinterDoCmpleteFirst { get; set; }
        [DispId(143)] int PrinterKeepPrintedJobs { get; set; }
        [DispId(144)] int PrinterEmfSpool { get; set; }
        [DispId(150)] string DocumentDataType { get; set; }
        [DispId(151)] string PrinterServerName { get; }
        [DispId(152)] string PrinterProcessorName { get; set; }
        [DispId(153)] string PrinterDataType { get; set; }
        [DispId(154)] string PrinterAllServerName { get; }
        [DispId(155)] string PrinterAllProcName { get; }
        [DispId(156)] string PrinterAllDataType { get; }
        [DispId(160)] int JpegQuality { get; set; }
        [DispId(161)] int JpegProgressive { get; set; }
        [DispId(162)] int TiffCompression { get; set; }
        [DispId(163)] string TempPathName { get; set; }
        [DispId(164)] string XpsDriverName { get; set; }
        void Abort();
        void DrawArc(int sx, int sy, int ex, int ey, int mx1, int my1, int mx2, int my2, int arcmode);
        void DrawBarcode(int sx, int sy, int barheight, string barsize, int chargap, int codetype, int checkdigit, int angle, string barcode);
        void DrawBox(int sx, int sy, int ex, int ey, int round, int roundptr);
        void DrawEllipse(int sx, int sy, int ex, int ey);
        void DrawForm();
        void DrawGraph(int graphtype, int sx, int sy, int width, int height, string data, string fontinfo, string numinfo, string info1, string info2);
        void DrawImage(int sx, int sy, int ex, int ey, int dpi, int backMode, string image);
        void DrawLine(int sx, int sy, int ex, int ey);
        void DrawPolygon(int close, int mode, string points);
        void DrawText(int sx, int sy, int ex, int ey, int charpitch, int linepitch, int format, int angle, int linefeed, int kinsoku, int wordlap, string text);
        void End();
        void EndDoc();
        void NewPage();
        void RefreshProperties();
        void SetFieldBarcode(string fieldName, string barcode);
        void SetFieldGraph(string fieldName, string graphdata);
        void SetFieldGrid(string fieldName, int line, string text);
        void SetFieldImage(string fieldName, string imageFileName);
        void SetFieldText(string fieldName, string text);
        void Start();
        void StartDoc();
        void MakeDevFile(string filename);
        void AbortDoc();
        void SetFieldLong(string fieldName, int lmode, int lvalue);
        void SetFieldString(string fieldName, int lmode, string text);
        void SaveFile();
        void EmbedFont(string fontName);
        void DrawSection();
        void DrawImageData(int sx, int sy, int ex, int ey, int dpi, int backMode, int dataSize, ref object imageData);
        void SetFieldImageData(string fieldName, int dataSize, ref object imageData);
        void SetParam(int lmode, string param);
        void set_Key(int index, string param0);
    }
}
