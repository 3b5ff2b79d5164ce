// Part of the stand-ins for Syncfusion's PDF viewers (WinForms and WPF): the plain text a PDF page shows, read with
// iTextSharp.
using System;
using System.Text;

namespace OutsideLibraries.PdfViewerText
{
    /// <summary>Reads the text that a page's content stream shows with Tj, TJ, ' and ".</summary>
    internal static class PdfText
    {
        public static string FromContent(byte[] content)
        {
            var page = new StringBuilder();
            var pending = new StringBuilder();
            int i = 0;
            while (i < content.Length)
            {
                byte c = content[i];
                if (c == '(')
                {
                    pending.Append(ReadLiteral(content, ref i));
                    continue;
                }
                if (c == '<' && i + 1 < content.Length && content[i + 1] != '<')
                {
                    int end = Array.IndexOf(content, (byte)'>', i);
                    if (end < 0) break;
                    i = end + 1;
                    continue;
                }
                if (char.IsLetter((char)c) || c == '\'' || c == '"' || c == '*')
                {
                    int start = i;
                    while (i < content.Length && (char.IsLetter((char)content[i]) || content[i] == '*' || content[i] == '\'' || content[i] == '"')) i++;
                    string op = Encoding.ASCII.GetString(content, start, i - start);
                    if (op == "Tj" || op == "TJ") { page.Append(pending); pending.Clear(); }
                    else if (op == "'" || op == "\"") { page.Append("\r\n").Append(pending); pending.Clear(); }
                    else if (op == "Td" || op == "TD" || op == "Tm" || op == "T*" || op == "ET") { AppendBreak(page); pending.Clear(); }
                    else pending.Clear();
                    continue;
                }
                i++;
            }
            return page.ToString().Trim();
        }

        private static void AppendBreak(StringBuilder page)
        {
            if (page.Length > 0 && page[page.Length - 1] != '\n') page.Append("\r\n");
        }

        private static string ReadLiteral(byte[] s, ref int i)
        {
            var sb = new StringBuilder();
            int depth = 0;
            for (; i < s.Length; i++)
            {
                byte c = s[i];
                if (c == '(') { if (depth++ == 0) continue; }
                else if (c == ')') { if (--depth == 0) { i++; break; } }
                else if (c == '\\' && i + 1 < s.Length)
                {
                    byte n = s[++i];
                    if (n >= '0' && n <= '7')
                    {
                        int v = 0, k = 0;
                        while (k < 3 && i < s.Length && s[i] >= '0' && s[i] <= '7') { v = v * 8 + (s[i] - '0'); i++; k++; }
                        i--;
                        sb.Append((char)v);
                        continue;
                    }
                    switch (n)
                    {
                        case (byte)'n': sb.Append('\n'); break;
                        case (byte)'r': sb.Append('\r'); break;
                        case (byte)'t': sb.Append('\t'); break;
                        case (byte)'\r': case (byte)'\n': break;
                        default: sb.Append((char)n); break;
                    }
                    continue;
                }
                sb.Append(Encoding.GetEncoding(1252).GetString(new[] { c }));
            }
            return sb.ToString();
        }
    }
}
