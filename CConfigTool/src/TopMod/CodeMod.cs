/*
 * Reads and writes INI sections through a Hashtable of key/value pairs. ReadToStruct loads one
 * section into a table, GetValueType turns a table back into key=value lines, and IniWriteValue
 * puts those lines in place of a section's body while leaving the other sections in the file.
 * AccessWrite is a shared table for the settings form's values.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;

namespace TopMod.CodeMod
{
    public static class AccessFile
    {
        //设置窗体的值，键为控件名
        public static Hashtable AccessWrite = new Hashtable();
    }

    public static class IniDataAccess
    {
        /// <summary>
        /// Puts each key=value line of the section into the table.
        /// </summary>
        public static void ReadToStruct(string FileName, string Section, Hashtable Table)
        {
            bool InSection = false;
            foreach (string Line in File.ReadAllLines(FileName))
            {
                string Text = Line.Trim();
                // A key must come before the '=' (pos > 0), so lines without '=' or beginning with
                // it are skipped, and lines before the first header are skipped too. A repeated
                // key keeps its last value; for example, " cb1 = sql " stores cb1 → sql.
                int pos = Text.IndexOf('=');
                if (Text.StartsWith("["))
                    InSection = string.Equals(Text, "[" + Section + "]", StringComparison.OrdinalIgnoreCase);
                else if (InSection && pos > 0)
                    Table[Text.Substring(0, pos).Trim()] = Text.Substring(pos + 1).Trim();
            }
        }

        /// <summary>
        /// Replaces the lines of the section with Value, keeping the other sections of the file.
        /// </summary>
        public static void IniWriteValue(string FileName, string Section, string Value)
        {
            List<string> Lines = File.Exists(FileName) ? new List<string>(File.ReadAllLines(FileName)) : new List<string>();
            int Start = Lines.FindIndex(l => string.Equals(l.Trim(), "[" + Section + "]", StringComparison.OrdinalIgnoreCase));
            if (Start == -1)
            {
                Lines.Add("[" + Section + "]");
                Start = Lines.Count - 1;
            }
            // End stops at the next header or at the end of the file. For the lines [A], x=1, [B]
            // and Section A, Start is 0 and End is 2, so one line is replaced.
            int End = Start + 1;
            while (End < Lines.Count && !Lines[End].Trim().StartsWith("["))
                End++;
            Lines.RemoveRange(Start + 1, End - Start - 1);
            Lines.InsertRange(Start + 1, Value.Split(new string[] { "\r\n" }, StringSplitOptions.None));
            File.WriteAllLines(FileName, Lines);
        }
    }

    public static class BasFunction
    {
        /// <summary>
        /// Makes the key=value lines of an INI section from the table.
        /// </summary>
        public static string GetValueType(Hashtable Table)
        {
            List<string> Lines = new List<string>();
            foreach (DictionaryEntry Item in Table)
                Lines.Add(Item.Key + "=" + Item.Value);
            return string.Join("\r\n", Lines);
        }
    }
}
