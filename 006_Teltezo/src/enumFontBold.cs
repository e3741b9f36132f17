/*
 * Two-member enum with values 0 and 1, so an unset field defaults to the 0 member.
 */
namespace Teltezo
{
    /// <summary>
    /// フォントボールド指示時の列挙型
    /// </summary>
    public enum enumFontBold
    {
        ﾎﾞｰﾙﾄﾞ解除 = 0,
        ﾎﾞｰﾙﾄﾞ設定 = 1,
    };
}
