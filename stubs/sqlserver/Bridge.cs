// Stand-in for SQL Server: the one place where T-SQL that PostgreSQL lacks is bridged, as a text rewrite of
// each batch: TOP n / TOP(n) at the start of a statement (-> LIMIT n), GETDATE(), ISNULL, and LIKE (the [%] [_]
// [[] [^] escapes, integer columns, and SQL Server's case-insensitive default collation; after a name or a
// parenthesized expression). Nothing else.
using System.Text.RegularExpressions;

static class Bridge
{
    const RegexOptions I = RegexOptions.IgnoreCase;
    // String literals, quoted names and comments are set aside first, so that no rewrite touches them.
    static readonly Regex Hidden = new(@"'(?:[^']|'')*'?|""[^""]*""?|--[^\r\n]*|/\*.*?(?:\*/|$)", RegexOptions.Singleline);

    // Splits a batch into its statements (at ';') and rewrites each.
    public static List<string> Split(string batch)
    {
        var held = new List<string>();
        string s = Hidden.Replace(batch, m => { held.Add(m.Value); return $"\x01{held.Count - 1}\x02"; });
        s = Regex.Replace(s, @"\bGETDATE\s*\(\s*\)", "statement_timestamp()::timestamp(3)", I);
        s = Regex.Replace(s, @"\bISNULL\s*\(", "COALESCE(", I);
        s = Regex.Replace(s, @"(?<![@\w.])([\w.]+|\((?>[^()]+|\((?<d>)|\)(?<-d>))*(?(d)(?!))\))(\s+NOT)?\s+LIKE\s+(?:\x01(\d+)\x02|(@\w+))?", m =>
        {
            if (m.Groups[3].Success)
            {
                int k = int.Parse(m.Groups[3].Value);
                held[k] = Regex.Replace(held[k], @"\[(.)\]|\\", e => e.Value == "\\" ? @"\\"
                    : "%_\\".Contains(e.Groups[1].Value) ? "\\" + e.Groups[1].Value : e.Groups[1].Value);
            }
            // A pattern passed as a parameter gets the same escapes translated inside PostgreSQL.
            string pat = m.Groups[3].Success ? $"\x01{m.Groups[3].Value}\x02" : m.Groups[4].Success
                ? $@"regexp_replace(regexp_replace(replace({m.Groups[4].Value}, '\', '\\'), '\[([%_])\]', '\\\1', 'g'), '\[(.)\]', '\1', 'g')" : "";
            return $"CAST({m.Groups[1].Value} AS text){m.Groups[2].Value} ILIKE {pat}";
        }, I);
        var list = new List<string>();
        foreach (var part in s.Split(';'))
        {
            if (part.Trim() == "") continue;
            var top = Regex.Match(part, @"^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s*(?:\(\s*(\d+)\s*\)|(\d+))", I);
            var st = top.Success ? top.Groups[1].Value + part[top.Length..] + $"\nLIMIT {top.Groups[2].Value}{top.Groups[3].Value}" : part;
            list.Add(Regex.Replace(st, @"\x01(\d+)\x02", m => held[int.Parse(m.Groups[1].Value)]));
        }
        return list;
    }
}
