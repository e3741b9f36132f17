/*
 * Numbered from 1, so the members are 1, 2 and 3, and a zero default matches none of them.
 */
namespace Teltezo
{
    /// <summary>
    /// 帳票描画時の描画モード列挙型
    /// </summary>
    public enum enumDrawFormMode
    {
        ﾌｫｰﾑ_ﾌｨｰﾙﾄﾞ = 1,
        ﾌｫｰﾑ,
        ﾌｨｰﾙﾄﾞ
    };
}
