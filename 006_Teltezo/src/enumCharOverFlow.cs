/*
 * Two-member enum with explicit values 0 and 1, so a zero-initialized field holds the first
 * member.
 */
namespace Teltezo
{
    /// <summary>
    /// 文字あふれ発生時の出力指定列挙型
    /// </summary>
    public enum enumCharOverFlow
    {
        出力しない = 0,
        ｶｯﾄして出力 = 1,
    };
}
