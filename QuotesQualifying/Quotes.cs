/*
 * Splits one delimited line into fields, honouring quoted fields, and joins one- or
 * two-dimensional string arrays back into quoted, delimited text. Split eats the line from the
 * front in a loop, taking either a quoted field or an unquoted run up to the next separator, then
 * collapses doubled quotes in every field. GetQuoteString does the reverse, quoting each field,
 * doubling embedded quotes and putting CRLF between rows of a 2-D array.
 */
using System;
using System.Linq;

namespace QuotesQualifying
{
    public static class Quotes
    {
        public static string[] Split(string Line, char Seperator)
        {
            return Split(Line, Seperator, '"');
        }

        public static string[] Split(string Line, char Seperator, char Quote)
        {
            System.Collections.ArrayList Fields = new System.Collections.ArrayList();
            var FormatError = new ApplicationException("Invalid Quote Format");
            while (true)
            {
                if (Line.StartsWith(Quote.ToString()))
                {
                    int StPos = 1;
                    int EndPos;
                    while (true)
                    {
                        // A quote followed directly by another quote is an escaped quote, so the
                        // search resumes two places later; for "a""b",c the first hit at 2 moves
                        // StPos to 4, the hit at 5 is followed by a comma, giving field a""b and
                        // leaving c.
                        EndPos = Line.IndexOf(Quote, StPos);
                        // A missing closing quote, or a closing quote followed by anything but a
                        // quote, the separator or the end, throws FormatError.
                        if (EndPos >= 0)
                        {
                            if (Line.Length == (EndPos + 1))
                            {
                                Fields.Add(Line.Substring(1, EndPos - 1));
                                Line = "";
                                break;
                            }
                            else if (Line[EndPos + 1] == Quote)
                                StPos = EndPos + 2;
                            else if (Line[EndPos + 1] == Seperator)
                            {
                                Fields.Add(Line.Substring(1, EndPos - 1));
                                Line = Line.Substring(EndPos + 2);
                                // A separator at the very end leaves one more, empty, field.
                                if (Line == "") Fields.Add("");
                                break;
                            }
                            else
                                throw FormatError;
                        }
                        else
                            throw FormatError;
                    }
                }
                else if (Line == "")
                {
                    // Only reached once the whole line is used, so an empty input gives zero
                    // fields while "a," gives two.
                    break;
                }
                else if (Line.IndexOf(Seperator) >= 0)
                {
                    // Quotes inside an unquoted field get no special meaning here, though doubled
                    // ones are still collapsed below.
                    Fields.Add(Line.Substring(0, Line.IndexOf(Seperator)));
                    Line = Line.Substring(Line.IndexOf(Seperator) + 1);
                    if (Line == "") Fields.Add("");
                }
                else
                {
                    Fields.Add(Line);
                    Line = "";
                }
            }
            for (int j = 0; j <= Fields.Count - 1; j++)
            {
                // Runs on every field, unquoted ones included.
                Fields[j] = ((string)Fields[j]).Replace(Quote.ToString() + Quote.ToString(), Quote.ToString());
            }
            return (string[])Fields.ToArray(typeof(string));
        }
        public static string GetQuoteString(string[] StrArray, char Seperator = ',', string Quote = "\"")
        {
            string Line = "";
            // An empty array has upper bound -1, so the result is an empty string.
            for (int i = 0; i <= StrArray.GetUpperBound(0); i++)
            {
                Line = Line + Quote + StrArray[i].Replace(Quote, Quote + Quote) + Quote;
                if (i != StrArray.GetUpperBound(0))
                    Line += Seperator.ToString();
            }
            return Line;
        }
        public static string GetQuoteString(string[,] StrArray, char Seperator = ',', string Quote = "\"")
        {
            string Line = "";
            for (int i = 0; i <= StrArray.GetUpperBound(0); i++)
            {
                for (int j = 0; j <= StrArray.GetUpperBound(1); j++)
                {
                    // A cell left null (a short row of a loaded section) is written as an empty field.
                    Line = Line + Quote + (StrArray[i, j] ?? "").Replace(Quote, Quote + Quote) + Quote;
                    if (j != StrArray.GetUpperBound(1))
                        Line += Seperator.ToString();
                }
                // No CRLF follows the last row.
                if (i != StrArray.GetUpperBound(0))
                    Line += "\r\n";
            }
            return Line;
        }
    }

}
