// Stand-in for Ini.Net (not served): IniFile.WriteString really writes the key into the INI file.
using System.Collections.Generic;
using System.IO;

namespace Ini.Net
{
    public partial class IniFile
    {
        private readonly string path;

        public IniFile(string path) { this.path = path; }

        public void WriteString(string section, string key, string value)
        {
            var lines = new List<string>(File.Exists(path) ? File.ReadAllLines(path) : new string[0]);
            int start = lines.FindIndex(l => l.Trim() == "[" + section + "]");
            if (start < 0)
            {
                lines.Add("[" + section + "]");
                lines.Add(key + "=" + value);
            }
            else
            {
                int i = start + 1, insertAt = start + 1;
                for (; i < lines.Count && !lines[i].TrimStart().StartsWith("["); i++)
                {
                    if (lines[i].Trim().Length > 0) insertAt = i + 1;
                    int eq = lines[i].IndexOf('=');
                    if (eq > 0 && lines[i].Substring(0, eq).Trim() == key)
                    {
                        lines[i] = key + "=" + value;
                        File.WriteAllLines(path, lines);
                        return;
                    }
                }
                lines.Insert(insertAt, key + "=" + value);
            }
            File.WriteAllLines(path, lines);
        }
    }
}
