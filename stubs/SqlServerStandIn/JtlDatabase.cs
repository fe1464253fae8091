// Part of the SQL Server stand-in (see TdsServer.cs): the JTL-Wawi database it serves, read from a data file
// in its plainest form, JSON:
//   { "database": "eazybusiness", "productVersion": "15.0.2000.5",
//     "tables": { "dbo.tFirma": { "columns": [ "kFirma int", "cName nvarchar", ... ],
//                                 "rows": [ [ 1, "Muster GmbH", ... ], ... ] }, ... } }
// Column types: int, bigint, smallint, tinyint, bit, decimal, money, float, real, datetime, datetime2, date,
// nvarchar. Dates are written "yyyy-MM-dd" or "yyyy-MM-ddTHH:mm:ss". The JTL version is dbo.tVersion.cVersion.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace SqlServerStandIn
{
    public sealed class Column
    {
        public string Name { get; }
        public string Type { get; }

        public Column(string name, string type)
        {
            Name = name;
            Type = type;
        }
    }

    /// <summary>A table of the data file, or the rows a statement returns.</summary>
    public sealed class ResultSet
    {
        public List<Column> Columns { get; } = new List<Column>();
        public List<object[]> Rows { get; } = new List<object[]>();
    }

    /// <summary>A parameter value with its SQL type.</summary>
    public sealed class SqlValue
    {
        public object Value { get; }
        public string Type { get; }

        public SqlValue(object value, string type)
        {
            Value = value;
            Type = type;
        }
    }

    /// <summary>An error as SQL Server reports it: number, severity (class) and text.</summary>
    public sealed class SqlError : Exception
    {
        public int Number { get; }
        public int Class { get; }

        public SqlError(int number, int @class, string message) : base(message)
        {
            Number = number;
            Class = @class;
        }
    }

    public sealed class JtlDatabase
    {
        private readonly Dictionary<string, ResultSet> _tables = new Dictionary<string, ResultSet>(StringComparer.OrdinalIgnoreCase);

        /// <summary>The database name the login may ask for (SqlClient's "Initial Catalog").</summary>
        public string Name { get; private set; }

        /// <summary>SQL Server's product version as SERVERPROPERTY('ProductVersion') gives it, e.g. "15.0.2000.5".</summary>
        public string ProductVersion { get; private set; }

        public Version Version => new Version(ProductVersion);

        /// <summary>dbo.tVersion.cVersion, the JTL database version.</summary>
        public string JtlVersion => Find(new[] { "dbo", "tVersion" })?.Rows.Select(r => r[0] as string).FirstOrDefault();

        public static JtlDatabase Load(string file)
        {
            JObject root;
            using (var reader = new JsonTextReader(new StreamReader(file)) { FloatParseHandling = FloatParseHandling.Decimal, DateParseHandling = DateParseHandling.None })
                root = JObject.Load(reader);
            var db = new JtlDatabase
            {
                Name = (string)root["database"],
                ProductVersion = (string)root["productVersion"],
            };
            foreach (var table in ((JObject)root["tables"]).Properties())
            {
                var set = new ResultSet();
                foreach (string column in table.Value["columns"])
                {
                    var parts = column.Split(' ');
                    set.Columns.Add(new Column(parts[0], NormalType(parts[1])));
                }
                foreach (JArray row in table.Value["rows"])
                {
                    if (row.Count != set.Columns.Count)
                        throw new InvalidDataException($"{file}: eine Zeile von {table.Name} hat {row.Count} statt {set.Columns.Count} Werte: {row.ToString(Formatting.None)}");
                    set.Rows.Add(set.Columns.Select((c, i) => FromJson(row[i], c.Type)).ToArray());
                }
                db._tables[table.Name] = set;
            }
            return db;
        }

        /// <summary>The table named [schema.]name (a database name before it is ignored), or null.</summary>
        public ResultSet Find(IList<string> parts)
        {
            string name = parts[parts.Count - 1];
            if (parts.Count >= 2)
                return _tables.TryGetValue(parts[parts.Count - 2] + "." + name, out var table) ? table : null;
            var matches = _tables.Where(t => t.Key.EndsWith("." + name, StringComparison.OrdinalIgnoreCase)).ToList();
            return matches.Count == 1 ? matches[0].Value : (_tables.TryGetValue("dbo." + name, out var dbo) ? dbo : null);
        }

        internal static string NormalType(string type)
        {
            type = type.ToLowerInvariant();
            int paren = type.IndexOf('(');
            if (paren >= 0) type = type.Substring(0, paren);
            switch (type)
            {
                case "numeric": return "decimal";
                case "smallmoney": return "money";
                case "smalldatetime": return "datetime";
                case "varchar":
                case "char":
                case "nchar":
                case "text":
                case "ntext":
                case "sysname":
                case "uniqueidentifier":
                case "xml":
                case "sql_variant": return "nvarchar";
                default: return type;
            }
        }

        private static object FromJson(JToken token, string type)
        {
            if (token.Type == JTokenType.Null) return null;
            switch (type)
            {
                case "int":
                case "smallint":
                case "tinyint": return (int)token;
                case "bigint": return (long)token;
                case "bit": return token.Type == JTokenType.Boolean ? (bool)token : (int)token != 0;
                case "decimal":
                case "money": return (decimal)token;
                case "float":
                case "real": return (double)token;
                case "datetime":
                case "datetime2":
                case "date":
                    return DateTime.ParseExact((string)token, new[] { "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.fff" }, CultureInfo.InvariantCulture, DateTimeStyles.None);
                default: return (string)token;
            }
        }
    }
}
