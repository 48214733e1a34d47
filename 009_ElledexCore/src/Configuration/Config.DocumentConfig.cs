/*
 * Declares the document setting enums and the DocNameConfig.EntryDate property, which reads and
 * writes _EntryDate with no checks.
 */
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core.Configuration;

public partial class Config
{
    public partial class DocumentConfig
    {
        /// <summary>
        /// Enum members get numeric values from zero in declaration order, so inserting or
        /// reordering members shifts every later value.
        /// </summary>
        public enum DocPDFConvertTyp
        {
            Devex,
            Office,
            PDFCreator
        }

        public enum IndexIsValues
        {
            CompanyName,
            FileAs
        }

        public enum SaveFormatDecryptedMessage
        {
            Encrypted,
            Decrypted,
            Ask
        }

        public partial class DocNameConfig
        {
            public int EntryDate
            {
                get
                {
                    return _EntryDate;
                }
                set
                {
                    _EntryDate = value;
                }
            }
        }
    }

}
