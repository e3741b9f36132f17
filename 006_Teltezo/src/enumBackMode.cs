namespace Teltezo
{
    /// <summary>
    /// 背景色モード列挙型
    /// </summary>
    public enum enumBackMode
    {
        /// <summary>
        /// Numbering starts at 1, so default(enumBackMode) is 0 and names no member; 上書き is 2.
        /// </summary>
        透過 = 1,
        上書き,
    };
}
