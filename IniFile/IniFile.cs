using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using QuotesQualifying;
using System;
using System.Collections;
using System.IO;
namespace IniFile
{
	    public class IniFile
	    {
	    #region " Variables "
	        private Hashtable hshFile;
	        private StreamWriter sw;
	        private StreamReader sr;
	        private string strFileName;
	        private char chrSeperator;
	        private const char Quote = '"';
	    #endregion
	    #region " Initializing the INI File "
	        /// <summary>
	        /// Loads an INI file
	        /// </summary>
	        /// <param name="File">a String containing the path (relative or actual) to the file loaded</param>
	        /// <param name="Seperator">a Char specifying the seperator character used in this INI file</param>
	        /// <param name="ReadFile">a Boolean specifying wether or not to read and load the specified file</param>
	        /// <remarks>If the specified file does not exist, the constructor still returns a valid instance and the Close method creates a new file using the path used when the instance was constructed</remarks>
	        public IniFile(string File, char Seperator = ',', bool ReadFile = true)
	        {
	            this.hshFile = new Hashtable();
	            this.chrSeperator = Seperator;
	            this.strFileName = File;
	            // If the file is missing or ReadFile is false, the instance starts empty. Close
	            // still writes to strFileName.
	            if (ReadFile && System.IO.File.Exists(File))
	            {
	                this.sr = new StreamReader(File);
	                //Read the entire file and save it in an array
	                ArrayList lstLines;
	                string[] Lines;
	                int[,] SectionIndices;
	                //lstLines stores the entire file and is transferred to an array (Lines) to avoid referencing issues
	                lstLines = new ArrayList();
	                do
	                {
	                    string strLine = this.sr.ReadLine();
	                    if (strLine == null)
	                    {
	                        break;
	                    }
	                    // Empty lines are dropped here, so every index in Lines refers to a
	                    // non-empty line. A line of only spaces is kept.
	                    if (strLine != "")
	                    {
	                        lstLines.Add(strLine);
	                    }
	                }
	                while (true);
	                this.sr.Close();
	                // Every later step indexes into Lines, so it must keep the same order as the
	                // file.
	                Lines = (string[])lstLines.ToArray(typeof(string));
	                //Convert to array immediately
	                lstLines = null;
	                //Release the old ArrayList
	                SectionIndices = this.GetSectionIndices(Lines);
	                //Get the total indices of the array...
	                //Start the for loop from the first element
	                for (int i = 0; i <= SectionIndices.GetUpperBound(1); i++)
	                {
	                    // A header counts as custom only when it contains the literal marker
	                    // "(Custom Section)". Close writes custom sections back with this exact
	                    // marker.
	                    if (Lines[SectionIndices[0, i]].IndexOf("(Custom Section)") == -1)
	                    {
	                        // Standard section: the name is the text between the leading "[" and
	                        // the first "]", so "[Main]" gives "Main"; a header with no "]" is read
	                        // to its end. SplitLines reads from the line after the header through
	                        // the section's last line. A repeated section name makes Hashtable.Add
	                        // throw.
	                        this.hshFile.Add(Lines[SectionIndices[0, i]].Trim().Substring(1, (Lines[SectionIndices[0, i]].Trim() + "]").IndexOf("]") - 1), this.SplitLines(Lines, SectionIndices[0, i] + 1, SectionIndices[1, i]));
	                        //Add the Section is standard form format (contains Key=Value)
	                    }
	                    else
	                    {
	                        // Custom section: the header line itself is skipped. For a header at
	                        // index 3 and a last line at index 6, this holds 6 - 3 = 3 lines,
	                        // indices 4 to 6.
	                        string[] SectionContents = new string[SectionIndices[1, i] - SectionIndices[0, i]];
	                        Array.Copy(Lines, SectionIndices[0, i] + 1, SectionContents, 0, SectionIndices[1, i] - SectionIndices[0, i]);
	                        string[,] SectionContents2 = new string[SectionIndices[1, i] - SectionIndices[0, i], 2];
	                        for (int j = 0; j <= SectionContents.GetUpperBound(0); j++)
	                        {
	                            string[] CurrentLine = Quotes.Split(SectionContents[j], this.chrSeperator);
	                            // Each row is split on the separator, and the array's column count
	                            // grows to the widest row so far (the first row sets it). Rows with
	                            // fewer fields than the widest row leave their extra cells null.
	                            SectionContents2 = (string[,])Utils.CopyArray(SectionContents2, new string[SectionContents2.GetUpperBound(0) + 1, (j == 0 ? CurrentLine.GetUpperBound(0) : Math.Max(SectionContents2.GetUpperBound(1), CurrentLine.GetUpperBound(0))) + 1]);
	                            for (int k = 0; k <= CurrentLine.GetUpperBound(0); k++)
	                            {
	                                SectionContents2[j, k] = CurrentLine[k];
	                            }
	                        }
	                        // The name is still cut at the first "]", so the " (Custom Section)"
	                        // marker is not part of the stored key.
	                        this.hshFile.Add(Lines[SectionIndices[0, i]].Trim().Substring(1, (Lines[SectionIndices[0, i]].Trim() + "]").IndexOf(']') - 1), SectionContents2);
	                        //Add the section Custom Section with the first option as [Section] (Custom Section)
	                    }
	                }
	            }
	        }
	        #endregion
	    #region " Reading from the INI file "
	        /// <summary>
	        /// Retrieves a Custom Section from the INI file
	        /// </summary>
	        /// <param name="Section">a String specifying the custom section header</param>
	        /// <returns>an array containing the contents of the custom section</returns>
	        public Array GetCustomSection(string Section)
	        {
	            // A missing section gives null. A standard section is stored as a Hashtable, so
	            // this cast fails for it.
	            return (Array)this.hshFile[Section];
	        }
	        /// <summary>
	        /// Retrieves the value of specified key for the specificed Section
	        /// </summary>
	        /// <param name="Section">a String specifying section from which to extract the key</param>
	        /// <param name="Key">a String indicating the item to retrieve</param>
	        /// <returns>the value of the key if found, else a NULL (Nothing) value</returns>
	        public string GetKey(string Section, string Key)
	        {
	            // The section's indexer is called through late binding. A missing section gives
	            // null here, and the lookup on it fails.
	            return Conversions.ToString(NewLateBinding.LateIndexGet(this.hshFile[Section], new object[] { Key }, null));
	        }
	        /// <summary>
	        /// Retreieves all the keys in a section specified
	        /// </summary>
	        /// <param name="Section">a String specifying the section from which to retrieve the keys</param>
	        /// <returns>a Collection containing the keys of the specified section</returns>
	        public ICollection GetKeys(string Section)
	        {
	            // This reads the Keys property through late binding, so it only works for standard
	            // (Hashtable) sections.
	            return (ICollection)NewLateBinding.LateGet(this.hshFile[Section], null, "Keys", new object[0], null, null, null);
	        }
	        /// <summary>
	        /// Retrieves the Sections in the INI FILE
	        /// </summary>
	        /// <returns>a Collection containing the Sections available in the INI file</returns>
	        public ICollection GetSections()
	        {
	            return this.hshFile.Keys;
	        }
	        /// <summary>
	        /// Indicates if the specified Key exists in the specified section in the INI file
	        /// </summary>
	        /// <param name="Section">a String specifying the section in which to check for the Key</param>
	        /// <param name="Key">a String specifying the key to check for existence</param>
	        /// <returns>a Boolean indicator: True if the Key exists, else False</returns>
	        public bool ContainsKey(string Section, string Key)
	        {
	            // This works only for standard sections. A missing section gives a null, so the
	            // call fails.
	            return ((Hashtable)this.hshFile[Section]).ContainsKey(Key);
	        }
	        /// <summary>
	        /// Indicates if the specified Section exists in the INI file
	        /// </summary>
	        /// <param name="Section">a String specifying the section to check for existence</param>
	        /// <returns>a Boolean indicator: True if the section exists, else False</returns>
	        public bool ContainsSection(string Section)
	        {
	            return this.hshFile.ContainsKey(Section);
	        }
	        private int[,] GetSectionIndices(string[] Lines)
	        {
	            int[,] retVal;
	            int TotalSections = 0;
	            foreach (string str in Lines)
	            {
	                if (str.Trim().StartsWith("["))
	                {
	                    TotalSections++;
	                }
	            }
	            // There is one column per line starting with "[". Row 0 holds the header index and
	            // row 1 holds the section's last line index. With no headers the array has zero
	            // columns and the constructor's loop does nothing.
	            retVal = new int[2, TotalSections];
	            //Dimension the index array to the total number of Sections
	            int Position = 0;
	            for (int j = 0; j <= Lines.GetUpperBound(0); j++)
	            {
	                if (Lines[j].Trim().StartsWith("["))
	                {
	                    //Start of a section
	                    retVal[0, Position] = j;
	                    if (Position > 0)
	                    {
	                        // A section ends on the line just before the next header.
	                        retVal[1, Position - 1] = j - 1;
	                        //Ends the previous section
	                    }

	                    Position++;
	                }
	            }
	            if (Position > 0)
	            {
	                // The last section runs to the final stored line.
	                retVal[1, Position - 1] = Lines.GetUpperBound(0);
	                //Ends the last section
	            }
	            return retVal;
	        }
	        private Hashtable SplitLines(string[] Lines, int StartPos, int EndPos)
	        {
	            string[] TempArr;
	            Hashtable TempHashTable = new Hashtable();
	            for (int i = StartPos; i <= EndPos; i++)
	            {
	                // A line counts only when "=" appears after position 0. Lines with no "=" or
	                // with a leading "=" are ignored, so comments or stray text before the first
	                // header are never read as keys.
	                if (Lines[i].IndexOf("=") > 0)
	                {
	                    TempArr = Quotes.Split(Lines[i], '=');
	                    // Only the first two fields are kept, both trimmed. A duplicate key in one
	                    // section makes Hashtable.Add throw.
	                    TempHashTable.Add(TempArr[0].Trim(), TempArr[1].Trim());
	                }
	            }
	            return TempHashTable;
	        }
	        #endregion
	    #region " Setting items and sections "
	        /// <summary>
	        /// Sets the Contents of a Custom Section 
	        /// </summary>
	        /// <param name="Name">a String containing the name of the custom section</param>
	        /// <param name="Contents">an Array of custom section parameters</param>
	        /// <remarks>If you perform this operation on a standard section, all the data in the section is lost</remarks>
	        public void SetCustomSection(string Name, Array Contents)
	        {
	            // This replaces whatever is stored under Name, including a standard section's key
	            // table.
	            this.hshFile[Name] = Contents;
	        }
	        /// <summary>
	        /// Sets the value of a given Key and Section in either a standard or custom section
	        /// </summary>
	        /// <param name="Section">a String specifiying the section in which to set the value</param>
	        /// <param name="key">a String containing the Key wherein the value is to be inserted</param>
	        /// <param name="value">a String containing the value to be inserted</param>
	        public void SetKey(string Section, string key, string value)
	        {
	            if (!this.hshFile.ContainsKey(Section))
	            {
	                // A missing section is created empty, so SetKey can be used to add new
	                // sections.
	                this.hshFile.Add(Section, new Hashtable());
	            }
	            object section = this.hshFile[Section];
	            if (section is string[,])
	            {
	                // A custom section holds the key in its first column and the value in its
	                // second: the key's row is updated, or a row is added at the end.
	                string[,] Rows = (string[,])section;
	                for (int i = 0; i <= Rows.GetUpperBound(0); i++)
	                {
	                    if (Rows[i, 0] == key)
	                    {
	                        Rows[i, 1] = value;
	                        return;
	                    }
	                }
	                string[,] Added = new string[Rows.GetUpperBound(0) + 2, Rows.GetUpperBound(1) + 1];
	                Array.Copy(Rows, Added, Rows.Length);
	                Added[Rows.GetUpperBound(0) + 1, 0] = key;
	                Added[Rows.GetUpperBound(0) + 1, 1] = value;
	                this.hshFile[Section] = Added;
	                return;
	            }
	            // This sets the value through the section's indexer, so an existing key is
	            // overwritten rather than duplicated.
	            NewLateBinding.LateIndexSetComplex(section, new object[] { key, value }, null, false, true);
	        }
	        /// <summary>
	        /// Deletes the specified key from the specified section in an INI file
	        /// </summary>
	        /// <param name="Section">a String specifiny the name of the section from which to delete</param>
	        /// <param name="Key">a String containing the name of the key to be deleted</param>
	        /// <remarks>Raises an exception (ApplicationException) if the specified key doesn't exist</remarks>
	        public void RemoveKey(string Section, string Key)
	        {
	            // The key test is late-bound. It fails if the section is missing or is a custom
	            // array.
	            if (Conversions.ToBoolean(NewLateBinding.LateGet(this.hshFile[Section], null, "ContainsKey", new object[] { Key }, null, null, null)))
	            {
	                NewLateBinding.LateCall(this.hshFile[Section], null, "Remove", new object[] { Key }, null, null, null, true);
	            }
	            else
	            {
	                throw new ApplicationException("Key not found.");
	            }
	        }
	        /// <summary>
	        /// Deletes a specified section and its contents from the INI file
	        /// </summary>
	        /// <param name="Section">a String containing the section to be removed</param>
	        /// <remarks>Raises an exception (ApplicationException) if the specified section doesnot exist</remarks>
	        public void RemoveSection(string Section)
	        {
	            if (this.hshFile.ContainsKey(Section))
	            {
	                this.hshFile.Remove(Section);
	                return;
	            }
	            // A missing section is reported with an exception rather than ignored.
	            throw new ApplicationException("Section not found.");
	        }
	        /// <summary>
	        /// Writes the INI file to disk and closes all opened handles.
	        /// </summary>
	        /// <remarks>Changes to keys and sections are kept in memory and are not written to the INI file unless this method is called. If the INI file does not exist, Close() creates a new INI file using the path specified when this instance was constructed.</remarks>
	        public void Close()
	        {
	            if (System.IO.File.Exists(this.strFileName))
	            {
	                // The false argument replaces the file's contents instead of appending. All
	                // sections are rewritten in full from memory.
	                this.sw = new StreamWriter(this.strFileName, false);
	            }
	            else
	            {
	                this.sw = System.IO.File.CreateText(this.strFileName);
	            }
	            // Sections come out in Hashtable order, so the order from the original file is not
	            // kept.
	            IEnumerator MasterEnum = this.hshFile.GetEnumerator();
	            try
	            {
	                while (MasterEnum.MoveNext())
	                {
	                    DictionaryEntry Entry;
	                    // Enumerator the Hashtable Items
	                    Entry = (DictionaryEntry)MasterEnum.Current;

	                    // Only an exact Hashtable is written as key=value lines. Any other value type
	                    // is written as a custom section.
	                    if (Entry.Value.GetType() == typeof(Hashtable))
	                    {
	                        //handle section type section
	                        this.sw.WriteLine("[" + Entry.Key + "]");
	                        //Write the section header
	                        IEnumerator CE = null;
	                        //SE: SubEntry CE:ContentsEnumerator
	                        try
	                        {
	                            CE = ((IEnumerable)Entry.Value).GetEnumerator();
	                            // Enumerate the Sub-Hashtables
	                            while (CE.MoveNext())
	                            {
	                                DictionaryEntry SE;
	                                SE = (DictionaryEntry)CE.Current;
	                                // Values are always written wrapped in double quotes. A null value
	                                // in the table would fail at Entry.Value.GetType() on the outer
	                                // level only.
	                                this.sw.WriteLine(SE.Key + "=\"" + SE.Value + "\"");
	                            }
	                        }
	                        finally
	                        {
	                            if (CE is IDisposable)
	                            {
	                                ((IDisposable)CE).Dispose();
	                            }
	                        }
	                    }
	                    else
	                    {
	                        //handle custom sections in Array form
	                        this.sw.WriteLine("[" + Entry.Key + "] (Custom Section)");
	                        // GetQuoteString is called by late binding, which picks the overload that
	                        // fits the section's array.
	                        this.sw.WriteLine(NewLateBinding.LateGet(null, typeof(Quotes), "GetQuoteString", new object[] { Entry.Value, this.chrSeperator }, null, null, null));
	                    }
	                    //Add a blank line to separate the sections
	                    this.sw.WriteLine();
	                }
	            }
	            finally
	            {
	                // Only this call flushes the buffered output and frees the file, also when a section
	                // fails to write. Close must be called, or no changes reach the disk.
	                this.sw.Close();
	                //Close the file
	            }
	        }
	    #endregion
	}
}
