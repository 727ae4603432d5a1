// Stand-in for the DTS package runtime (there is no COM here): the text format a package is
// stored in. Each line is "Key: Value"; a line indented deeper than the one before belongs to
// it (a nested property). Blank lines and lines starting with # are ignored. A line break in a
// value is written %0D / %0A, and a % that would read as one of %0D, %0A, %25 as %25.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace DTS
{
    internal static class PackageFile
    {
        /// <summary>Reads a file into its unindented lines, each with its nested lines.</summary>
        internal static List<PropertyObject> Read(string path)
        {
            var roots = new List<PropertyObject>();
            var open = new Stack<KeyValuePair<int, PropertyObject>>();
            string[] lines = File.ReadAllLines(path);
            for (int n = 0; n < lines.Length; n++)
            {
                string line = lines[n];
                string text = line.TrimStart(' ', '\t');
                if (text.Length == 0 || text[0] == '#') continue;
                int indent = line.Length - text.Length, colon = text.IndexOf(':');
                if (colon < 1) throw new FormatException(path + " line " + (n + 1) + ": \"Key: Value\" expected.");
                string value = text.Substring(colon + 1);
                if (value.StartsWith(" ")) value = value.Substring(1);
                var p = new PropertyObject(text.Substring(0, colon).Trim(), Unescape(value));
                while (open.Count > 0 && open.Peek().Key >= indent) open.Pop();
                if (open.Count == 0)
                    roots.Add(p);
                else
                {
                    var parent = open.Peek().Value;
                    if (parent.Nested == null) parent.Nested = new PropertyList(parent);
                    parent.Nested.Add(p);
                }
                open.Push(new KeyValuePair<int, PropertyObject>(indent, p));
            }
            return roots;
        }

        /// <summary>The value of the unindented line with this key, or "".</summary>
        internal static string Header(List<PropertyObject> roots, string key)
        {
            var p = roots.Find(r => r.Name == key);
            return p == null ? "" : Convert.ToString(p.Value);
        }

        internal static void Write(TextWriter w, string key, object value, int depth)
        {
            string text = Escape(Convert.ToString(value));
            w.WriteLine(new string(' ', 2 * depth) + key + (text.Length == 0 ? ":" : ": " + text));
        }

        /// <summary>Writes a property and its nested properties.</summary>
        internal static void Write(TextWriter w, Property p, int depth)
        {
            var nested = ((PropertyObject)p).Nested;
            Write(w, p.Name, p.Value, depth);
            if (nested != null) foreach (Property child in nested) Write(w, child, depth + 1);
        }

        private static string Escape(string s)
        {
            var sb = new StringBuilder();
            for (int i = 0; i < s.Length; i++)
            {
                if (s[i] == '\r') sb.Append("%0D");
                else if (s[i] == '\n') sb.Append("%0A");
                else if (s[i] == '%' && Code(s, i) != null) sb.Append("%25");
                else sb.Append(s[i]);
            }
            return sb.ToString();
        }

        private static string Unescape(string s)
        {
            var sb = new StringBuilder();
            for (int i = 0; i < s.Length; i++)
            {
                string c = s[i] == '%' ? Code(s, i) : null;
                if (c == null) sb.Append(s[i]);
                else { sb.Append(c); i += 2; }
            }
            return sb.ToString();
        }

        /// <summary>The character that the escape at position i stands for, or null.</summary>
        private static string Code(string s, int i)
        {
            if (i + 2 >= s.Length) return null;
            switch (s.Substring(i + 1, 2).ToUpperInvariant())
            {
                case "0D": return "\r";
                case "0A": return "\n";
                case "25": return "%";
                default: return null;
            }
        }
    }
}
