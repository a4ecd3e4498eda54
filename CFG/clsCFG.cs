/*
 * Reads and writes a line-based settings file of "tag: value" entries with optional "#" comments.
 * Entries are kept in three parallel lists indexed together, plus a count. OpenCfgFile clears this
 * state and refills it through StripComment and AddTagVal. GetVal and SetVal look up tags without
 * regard to case, and SaveCfgFile rewrites the file from the lists in their stored order.
 */
using System;
using System.IO;
using System.Collections;

namespace CFG
{
    public class clsCFG
    {
        /// <summary>
        /// Number of entries; it matches the length of each list because AddTagVal is the only
        /// place that adds to them and increments it.
        /// </summary>
        private System.Int32 m_NumTagVals;
        /// <summary>
        /// Tag, value and comment at the same index form one entry; an empty tag marks a line that
        /// held only a comment.
        /// </summary>
        private ArrayList m_Tags = new ArrayList();
        private ArrayList m_Vals = new ArrayList();
        private ArrayList m_Comment = new ArrayList();

        public clsCFG()
        {

        }

        public void OpenCfgFile(String PathFileName)
        {
            StreamReader sr;
            System.String LineIn,Tag, Val;
            System.String CmntOut = "";

            // Resetting first means a second open replaces the entries rather than appending to
            // them.
            m_NumTagVals = 0;
            m_Tags.Clear();
            m_Vals.Clear();
            m_Comment.Clear();

            if(!File.Exists(PathFileName))
            {
                throw new CfgException(PathFileName + " does not exist.");
            }

            using(sr = File.OpenText(PathFileName))
            {
                while((LineIn = sr.ReadLine()) != null )
                {
                    LineIn = LineIn.Trim();
                    // The comment is removed before the colon search, so a colon inside a comment
                    // is never taken as the separator: "Port: 80 # note" leaves "Port: 80 " and
                    // the comment " note".
                    LineIn = StripComment(LineIn,ref CmntOut);
                    
                    int iColon = LineIn.IndexOf(":");
                    // A line with no colon, or one starting with a colon, keeps only its comment,
                    // and is dropped entirely if it has none; blank lines are dropped too.
                    if(iColon > 0)
                    {
                        Tag = LineIn.Substring(0,iColon);
                        Tag = Tag.Trim();
                        Val = LineIn.Substring(iColon+1);
                        Val = Val.Trim();

                        AddTagVal(Tag, Val, CmntOut);
                    }
                    else if (CmntOut.Length > 0)
                    {
                        AddTagVal("","",CmntOut);
                    }
                    
                }
                sr.Close();
            }
        }

        public void SaveCfgFile(String PathFileName)
        {
            StreamWriter sw;
            System.String LineOut;
            Int32 i;
            
            if(File.Exists(PathFileName))
            {
                // The file is recreated, so spacing from the original is lost and each entry is
                // written as "Tag: Val #comment".
                File.Delete(PathFileName);
            }

            using(sw = File.CreateText(PathFileName))
            {
                LineOut = "";

                for(i=0;i<m_NumTagVals;++i)
                {
                    if(m_Tags[i].ToString().Length <= 0)
                    {
                        // Comments are stored without their "#", so it is added back here.
                        if(m_Comment[i].ToString().Length > 0)
                            LineOut = "#" + m_Comment[i].ToString();
                    }
                    else
                    {
                        LineOut = m_Tags[i].ToString() + ": " + m_Vals[i].ToString();
                        if(m_Comment[i].ToString().Length > 0)
                        {
                            LineOut = LineOut + " #" + m_Comment[i].ToString();
                        }
                    }
                    
                    if(LineOut.Length > 0)
                    {
                        sw.WriteLine(LineOut);
                    }
                }
                sw.Close();
            }
        }

        public String GetVal(String Tag)
        {
            System.Int32 i;
            String TAG;

            // Matching compares upper-cased copies and returns the first match; an absent tag
            // yields "", which looks the same as an empty value.
            TAG = Tag.ToUpper();

            for(i=0;i<m_NumTagVals;i++)
            {
                if(m_Tags[i].ToString().ToUpper() == TAG)
                {
                    return(m_Vals[i].ToString());
                }
            }
            return("");
        }

        public void SetVal(String Tag, String Val)
        {
            Int32 i;
            String TAG;
            Boolean matched = false;

            TAG = Tag.ToUpper();

            // Only the first matching entry is updated; an unknown tag is appended with an empty
            // comment.
            for(i = 0;i < m_NumTagVals && !matched;++i)
            {
                if(m_Tags[i].ToString().ToUpper() == TAG)
                {
                    m_Vals[i] = Val;
                    matched = true;
                }
            }

            if(!matched)
            {
                AddTagVal(Tag, Val, "");
            }
        }

        /// <summary>
        /// Strips Comment from a configuration line
        /// </summary>
        /// <param name="LineInput">The actual line from a file</param>
        /// <param name="Comment">The comment, if any, found in the line</param>
        /// <returns>The line with a Comment removed</returns>
        private String StripComment(String LineInput, ref String Comment)
        {
            int iCmntIndex;
            String LineOut;

            System.String sComment;

            sComment = "";

            // The first "#" starts the comment and there is no escaping, so a value cannot contain
            // "#".
            iCmntIndex = LineInput.IndexOf("#");

            //  Strip off comment
            if(iCmntIndex > 0)
            {
                LineOut = LineInput.Substring(0,iCmntIndex);
                sComment = LineInput.Substring(iCmntIndex+1);
            }
            else if (iCmntIndex == 0)
            {
                LineOut = "";
                sComment = LineInput.Substring(iCmntIndex+1);
            }
            else
            {
                LineOut = LineInput;
            }

            Comment = sComment;
            return(LineOut);
        }


        private void AddTagVal(String Tag, String Val,String Comment)
        {
            m_Tags.Add(Tag);
            m_Vals.Add(Val);
            m_Comment.Add(Comment);
    
            ++m_NumTagVals;
        }


        /// <summary>
        /// Raised by OpenCfgFile when the named file does not exist.
        /// </summary>
        public class CfgException : Exception
        {
            public CfgException(String message) : base(message)
            {               

            }
            public CfgException(String message, Exception innerException) : base(message,innerException)
            {

            }
        }


    }
}
