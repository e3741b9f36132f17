/*
 * Two-member enum with values 0 and 1, so an unset field defaults to the 0 member.
 */
namespace Teltezo
{
    /// <summary>
    /// フォントイタリック指定時の列挙型
    /// </summary>
    public enum enumFontItalic
    {
        ｲﾀﾘｯｸ解除 = 0,
        ｲﾀﾘｯｸ設定 = 1,
    };
}
