/*
 * Keeps per-mandant ticket counters, stored as XML in a ".Elledex-Tickets" folder below the
 * configured document path. TryCreate loads the file named after the mandant, or starts an empty
 * one, and sets its path and mandant. GetNextTicketNumber then advances a letter suffix for one
 * year and number pair and saves at once. Each Ticket entry holds the last suffix handed out for
 * its pair.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;

namespace Elledex.Core
{
    [Serializable]
    public class TicketFile
    {
        private string _FilePath;

        private string _Mandant;

        private List<Ticket> _Tickets;

        /// <summary>
        /// Left out of the XML, so TryCreate sets it again after every load; Save needs it.
        /// </summary>
        [XmlIgnore()]
        public string FilePath
        {
            get
            {
                return _FilePath;
            }

            set
            {
                _FilePath = value;
            }
        }

        public string Mandant
        {
            get
            {
                return _Mandant;
            }

            set
            {
                _Mandant = value;
            }
        }

        public List<Ticket> Tickets
        {
            get
            {
                return _Tickets;
            }

            set
            {
                _Tickets = value;
            }
        }

        public TicketFile()
        {
            Tickets = new List<Ticket>();
        }

        /// <summary>
        /// Returns null for a blank mandant. The mandant must exactly match a file name in the
        /// tickets folder. With no match, an empty TicketFile is returned whose path still points
        /// to that name, so the first Save creates the file.
        /// </summary>
        public static TicketFile TryCreate(string mandant)
        {
            var xmlSearch = mandant;
            if (xmlSearch.IsEmptyOrWhiteSpace())
                return null;

            var ticketFiles = new System.IO.DirectoryInfo(System.IO.Path.Combine(Common.OIConfig.Outlook.Vorgang.DocPath, ".Elledex-Tickets"));
            var xmlFile = ticketFiles.EnumerateFiles().FirstOrDefault(x => x.Name == xmlSearch);

            TicketFile ticketFile = new TicketFile();
            if (xmlFile.IsNotNull())
                ticketFile = SerializationExtension.LoadFromFile(ref ticketFile, xmlFile.FullName);

            ticketFile.FilePath = System.IO.Path.Combine(ticketFiles.FullName, xmlSearch);
            ticketFile.Mandant = xmlSearch;
            
            return ticketFile;
        }

        public string GetNextTicketNumber(string ticket)
        {
            StringExtensions.ExceptionIfNullOrEmpty(ticket, "Die Ticketnummer darf nicht leer sein.", nameof(ticket));
            // Splits text like "12-24-45" or "12-24-45-B" into year, number and suffix. When
            // nothing matches, year and number are empty strings and the counter is keyed by
            // those.
            var match = System.Text.RegularExpressions.Regex.Match(ticket, $"(?'man'\\d+)-(?'{nameof(Ticket.Year)}'\\d+)-(?'{nameof(Ticket.Number)}'\\d+)-*(?'{nameof(Ticket.Character)}'.*)");
            var year = match.Groups[nameof(Ticket.Year)].Value;
            var number = match.Groups[nameof(Ticket.Number)].Value;
            var character = match.Groups[nameof(Ticket.Character)].Value;

            var tic = this.Tickets.FirstOrDefault(x => x.Year == year && x.Number == number);
            if (tic.IsNull())
            {
                tic = new Ticket() { Year = year, Number = number };
                this.Tickets.Add(tic);
            }

            // A new or empty entry starts at "A"; otherwise the stored letter's code goes up by
            // one, so "A" becomes "B". For "12-24-45" with no entry, the result is the mandant
            // followed by "-24-45-A".
            if (tic.Character.IsEmpty())
                tic.Character = "A";
            else
                tic.Character = Microsoft.VisualBasic.Strings.ChrW(Microsoft.VisualBasic.Strings.Asc(tic.Character) + 1).ToString();

            // Saving before returning puts the advanced suffix on disk before the number is used.
            Save();
            return $"{Mandant}-{tic}";
        }

        public void Save()
        {
            this.SaveToFile(FilePath);
        }

        public class Ticket
        {
            private string _Year;

            private string _Number;

            private string _Character;

            public string Year
            {
                get
                {
                    return _Year;
                }

                set
                {
                    _Year = value;
                }
            }

            public string Number
            {
                get
                {
                    return _Number;
                }

                set
                {
                    _Number = value;
                }
            }

            public string Character
            {
                get
                {
                    return _Character;
                }

                set
                {
                    _Character = value;
                }
            }

            public override string ToString()
            {
                // A blank suffix gives "24-45", otherwise "24-45-A".
                if (Character.IsEmptyOrWhiteSpace())
                    return $"{Year}-{Number}";
                else
                    return $"{Year}-{Number}-{Character}";
            }
        }
    }
}
