namespace Teltezo
{
    /// <summary>
    /// 異常発生時の帳票印刷指示列挙型
    /// </summary>
    public enum enumErrorThrow
    {
        /// <summary>
        /// Zero means no output when an error occurs; this is the default.
        /// </summary>
        出力しない = 0,
        出力する = 1,
    };
}
