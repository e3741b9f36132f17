namespace Teltezo
{
    /// <summary>
    /// カラー／モノクロモード列挙型
    /// </summary>
    public enum enumColorMode
    {
        /// <summary>
        /// Zero is ﾓﾉｸﾛ印刷, so an unset value gives monochrome output.
        /// </summary>
        ﾓﾉｸﾛ印刷 = 0,
        ｶﾗｰ印刷 = 1,
    };
}
