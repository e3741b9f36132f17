/*
 * Output device codes with gaps: 1 to 3 count up from 1, then 5, 7 and 9 onward, leaving 4, 6 and
 * 8 unnamed.
 */
namespace Teltezo
{
    /// <summary>
    /// 帳票印刷実施時の出力デバイス指示列挙型
    /// </summary>
    public enum enumOutDevice
    {
        ｳｨﾝﾄﾞｳへ出力 = 1,
        ﾌﾟﾘﾝﾀへ出力,
        ﾋﾞｯﾄﾏｯﾌﾟ形式で出力,
        RDF形式で出力 = 5,
        RDFｻｰﾋﾞｽへ出力 = 7,
        PDF形式で出力 = 9,
        /// <summary>
        /// Implicit numbering continues from 9, giving 10 through 13 for the last four members.
        /// </summary>
        JPEG形式で出力,
        TIFF形式で出力,
        PNG形式で出力,
        XPS形式で出力,
    };
}
