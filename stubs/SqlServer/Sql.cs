// Stand-in for SQL Server that hands statements to MariaDB: T-SQL rewriting and running statements and procedures.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using MySqlConnector;

sealed partial class Session
{
    const RegexOptions I = RegexOptions.IgnoreCase | RegexOptions.Singleline;
    const string Name = @"(?:\[[^\]]+\]|\w+)(?:\.(?:\[[^\]]+\]|\w+))*";
    static readonly ConcurrentDictionary<string, List<(string Name, bool Out)>> procs = new(StringComparer.OrdinalIgnoreCase);

    void Exec(string sql)
    {
        if (log) Console.Error.WriteLine(sql);
        using var cmd = new MySqlCommand(sql, db);
        cmd.ExecuteNonQuery();
    }

    // A SQL batch or the statement of sp_executesql, with its @name parameters.
    void Text(string sql, List<Param> ps, int done)
    {
        sql = Rewrite(sql);
        if (sql.Trim().Trim(';').Trim() == "") return;
        var cmd = new MySqlCommand(sql, db);
        foreach (var p in ps ?? new()) cmd.Parameters.AddWithValue(p.Name, p.Value ?? DBNull.Value);
        Run(cmd, done);
    }

    // A procedure called by name: parameters matched by name, OUT/INOUT ones through user variables.
    int Call(string name, List<Param> ps)
    {
        var (schema, proc) = Split(name);
        var defs = Params(schema, proc);
        var cmd = new MySqlCommand { Connection = db };
        var args = new List<string>();
        var sets = new List<string>();
        for (int i = 0; i < defs.Count; i++)
        {
            var p = ps.Find(x => x.Name.TrimStart('@').Equals(defs[i].Name, StringComparison.OrdinalIgnoreCase));
            if (p != null) cmd.Parameters.AddWithValue("@p" + i, p.Value ?? DBNull.Value);
            if (defs[i].Out) sets.Add($"@_o{i} = " + (p != null ? "@p" + i : "NULL"));
            args.Add(defs[i].Out ? "@_o" + i : p != null ? "@p" + i : "NULL");
        }
        cmd.CommandText = (sets.Count > 0 ? "SET " + string.Join(", ", sets) + "; " : "") + $"CALL `{schema}`.`{proc}`({string.Join(", ", args)})";
        Run(cmd, 0xFF);
        if (sets.Count == 0) return 0;
        var outs = Enumerable.Range(0, defs.Count).Where(i => defs[i].Out).ToList();
        int status = 0;
        using var r = new MySqlCommand("SELECT " + string.Join(", ", outs.Select(i => "@_o" + i)), db).ExecuteReader();
        r.Read();
        for (int k = 0; k < outs.Count; k++)
        {
            string n = defs[outs[k]].Name;
            if (n.Equals("RETURN_VALUE", StringComparison.OrdinalIgnoreCase)) status = r.IsDBNull(k) ? 0 : Convert.ToInt32(r.GetValue(k));
            foreach (var p in ps)
                if (p.Output && p.Name.TrimStart('@').Equals(n, StringComparison.OrdinalIgnoreCase)) p.Value = r.GetValue(k);
        }
        return status;
    }

    static (string, string) Split(string name)
    {
        var parts = name.Replace("[", "").Replace("]", "").Split('.');
        return (parts.Length > 1 ? parts[^2] : "dbo", parts[^1]);
    }

    List<(string Name, bool Out)> Params(string schema, string proc) => procs.GetOrAdd(schema + "." + proc, _ =>
    {
        using var cmd = new MySqlCommand("SELECT PARAMETER_NAME, PARAMETER_MODE FROM information_schema.PARAMETERS WHERE SPECIFIC_SCHEMA = @s"
            + " AND SPECIFIC_NAME = @n AND ROUTINE_TYPE = 'PROCEDURE' ORDER BY ORDINAL_POSITION", db);
        cmd.Parameters.AddWithValue("@s", schema);
        cmd.Parameters.AddWithValue("@n", proc);
        var list = new List<(string, bool)>();
        using var r = cmd.ExecuteReader();
        while (r.Read()) list.Add((r.GetString(0), r.GetString(1) != "IN"));
        return list;
    });

    // Streams every result set as COLMETADATA + ROWs + DONE, then the rows affected.
    void Run(MySqlCommand cmd, int done)
    {
        if (log) Console.Error.WriteLine(cmd.CommandText);
        using (cmd)
        using (var r = cmd.ExecuteReader())
        {
            do
            {
                if (r.FieldCount == 0) continue;
                var cols = r.GetColumnSchema().Select(Col.From).ToList();
                o.ColMetaData(cols);
                var values = new object[cols.Count];
                long rows = 0;
                for (; r.Read(); rows++)
                {
                    r.GetValues(values);
                    o.Row(cols, values);
                }
                o.Done(done, 0x11, 0xC1, rows);
            } while (r.NextResult());
            if (r.RecordsAffected >= 0) o.Done(done, 0x11, 0xC3, r.RecordsAffected);
        }
    }

    // Rewrites the T-SQL forms the shop's SQL uses; string literals are set aside first.
    string Rewrite(string sql)
    {
        var lits = new List<string>();
        sql = Regex.Replace(sql, @"=\s*'(True|False)'", m => m.Groups[1].Length == 4 ? "= 1" : "= 0", I);
        sql = Regex.Replace(sql, @"N?'(?:[^']|'')*'", m => { lits.Add(m.Value.Replace(@"\", @"\\")); return $"\x01{lits.Count - 1}\x01"; });
        sql = Regex.Replace(sql, @"\bSET\s+(NOCOUNT|NO_BROWSETABLE|FMTONLY|XACT_ABORT|ARITHABORT|QUOTED_IDENTIFIER|ANSI_\w+)\s+(ON|OFF)\s*;?", "", I);
        var exec = Regex.Match(sql, $@"^\s*EXEC(?:UTE)?\s+({Name})(.*)$", I);
        if (exec.Success) sql = CallText(exec.Groups[1].Value, exec.Groups[2].Value);
        sql = Regex.Replace(sql, $@",\s*\*\s*FROM\s+({Name})", ", $1.* FROM $1", I);
        sql = Regex.Replace(sql, @"\[([^\]]*)\]", "`$1`");
        // A table-valued function S.F(args) stands as a procedure S.F that fills the temporary table S.F: called first, then read.
        var tvfs = new List<string>();
        sql = Regex.Replace(sql, @"\bFROM\s+(`?\w+`?\.`?\w+`?)\s*\(([^()]*)\)", m => { tvfs.Add($"CALL {m.Groups[1].Value}({m.Groups[2].Value}); "); return "FROM " + m.Groups[1].Value; }, I);
        sql = string.Concat(tvfs) + sql;
        sql = Regex.Replace(sql, @"\bGETDATE\s*\(\s*\)", "NOW()", I);
        sql = Regex.Replace(sql, @"\bCONVERT\s*\(\s*DATETIME\s*,\s*([^,()]+?)\s*,\s*\d+\s*\)", "CAST($1 AS DATETIME)", I);
        sql = Regex.Replace(sql, @"\bCHARINDEX\s*\(", "LOCATE(", I);
        sql = Regex.Replace(sql, @"\bLIKE\s+((?:@\w+|\x01\d+\x01)(?:\s*\+\s*(?:@\w+|\x01\d+\x01))+)",
            m => "LIKE CONCAT(" + Regex.Replace(m.Groups[1].Value, @"\s*\+\s*", ", ") + ")", I);
        for (Match m; (m = Regex.Match(sql, @"\bSELECT\s+TOP\s*\(?\s*(\d+)\s*\)?", I)).Success;)
        {
            int end = m.Index + m.Length, depth = 0;
            for (; end < sql.Length && !(depth == 0 && (sql[end] == ')' || sql[end] == ';')); end++)
                depth += sql[end] == '(' ? 1 : sql[end] == ')' ? -1 : 0;
            sql = sql[..m.Index] + "SELECT " + sql[(m.Index + m.Length)..end] + " LIMIT " + m.Groups[1].Value + sql[end..];
        }
        return Regex.Replace(sql, @"\x01(\d+)\x01", m => lits[int.Parse(m.Groups[1].Value)]);
    }

    // EXEC proc @a = x, ... (or positional arguments) as CALL with the arguments in the procedure's order.
    string CallText(string name, string rest)
    {
        var (schema, proc) = Split(name);
        var defs = Params(schema, proc);
        var args = defs.Select((d, i) => d.Out ? "@_n" + i : "NULL").ToArray();
        int pos = 0;
        foreach (var a in Regex.Split(rest.Trim().TrimEnd(';'), @",(?![^()]*\))").Where(a => a.Trim() != ""))
        {
            var m = Regex.Match(a, @"^\s*(?:@(\w+)\s*=\s*)?(.*?)(?:\s+OUT(?:PUT)?)?\s*$", I);
            int i = m.Groups[1].Success ? defs.FindIndex(d => d.Name.Equals(m.Groups[1].Value, StringComparison.OrdinalIgnoreCase)) : pos++;
            if (i >= 0 && i < args.Length) args[i] = m.Groups[2].Value;
        }
        return $"CALL `{schema}`.`{proc}`({string.Join(", ", args)})";
    }
}
