/*
 * Defines XPO persistent classes in a chain: an Event links to one EventBranch and one
 * EventLocation, and a location links to one EventContact. Every stored property writes through
 * SetPropertyValue, so the owning Session records the change and persists it on commit. Speakers
 * is derived from SpeakerNames on each read and is not stored. EventDataStore hands out the
 * UnitOfWork through which these objects are loaded and saved.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Xpo;

namespace Elledex.Core.Items
{
    /// <summary>
    /// An event of the event management module (Common.ModulSeminar) in the index database: the mail
    /// merge shows its letter and lettershop buttons after its flags and hands its title, place, times
    /// and speakers to the document as "Event..." parameters; its branch names the activity's task folder.
    /// </summary>
    public class Event : XPObject
    {
        /// <summary>
        /// XPO creates and loads instances through this Session constructor, and each object
        /// belongs to the session passed in.
        /// </summary>
        public Event(Session session) : base(session) { }

        string title, topic, speakerNames;
        DateTime eventDate, startTime, endTime, timeOfEntry;
        /// <summary>
        /// Nullable, so a stored null stays distinct from false.
        /// </summary>
        bool? mailMergeLetter, mailMergeLettershop, mailMergeLettershopCard;
        EventBranch branch;
        EventLocation location;

        /// <summary>
        /// Assigning the property, not the field, is what lets the session see the change; a direct
        /// write to the field is not persisted.
        /// </summary>
        public string Title { get => title; set => SetPropertyValue(nameof(Title), ref title, value); }
        public string Topic { get => topic; set => SetPropertyValue(nameof(Topic), ref topic, value); }
        public DateTime EventDate { get => eventDate; set => SetPropertyValue(nameof(EventDate), ref eventDate, value); }
        public DateTime StartTime { get => startTime; set => SetPropertyValue(nameof(StartTime), ref startTime, value); }
        public DateTime EndTime { get => endTime; set => SetPropertyValue(nameof(EndTime), ref endTime, value); }
        public DateTime TimeOfEntry { get => timeOfEntry; set => SetPropertyValue(nameof(TimeOfEntry), ref timeOfEntry, value); }
        public bool? MailMergeLetter { get => mailMergeLetter; set => SetPropertyValue(nameof(MailMergeLetter), ref mailMergeLetter, value); }
        public bool? MailMergeLettershop { get => mailMergeLettershop; set => SetPropertyValue(nameof(MailMergeLettershop), ref mailMergeLettershop, value); }
        public bool? MailMergeLettershopCard { get => mailMergeLettershopCard; set => SetPropertyValue(nameof(MailMergeLettershopCard), ref mailMergeLettershopCard, value); }
        /// <summary>
        /// Reference properties store a link to another persistent object. The linked object must
        /// belong to the same session as this event.
        /// </summary>
        public EventBranch Branch { get => branch; set => SetPropertyValue(nameof(Branch), ref branch, value); }
        public EventLocation Location { get => location; set => SetPropertyValue(nameof(Location), ref location, value); }

        /// <summary>The speakers' names, one a line.</summary>
        public string SpeakerNames { get => speakerNames; set => SetPropertyValue(nameof(SpeakerNames), ref speakerNames, value); }

        /// <summary>
        /// NonPersistent keeps this out of the database. Each read builds a new list, so editing
        /// the returned list changes nothing stored. Carriage return and line feed are each
        /// separators, and RemoveEmptyEntries drops the blanks between them. For example,
        /// "X\r\nY\n\nZ" gives X, Y, Z, and a null SpeakerNames gives an empty list.
        /// </summary>
        [NonPersistent]
        public IList<string> Speakers => (SpeakerNames ?? "").Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries).ToList();
    }

    /// <summary>The branch an event belongs to.</summary>
    public class EventBranch : XPObject
    {
        /// <summary>
        /// Same session constructor as Event. Without it XPO cannot load stored branches.
        /// </summary>
        public EventBranch(Session session) : base(session) { }
        string name;
        public string Name { get => name; set => SetPropertyValue(nameof(Name), ref name, value); }
    }

    /// <summary>Where an event takes place, with the venue's contact.</summary>
    public class EventLocation : XPObject
    {
        public EventLocation(Session session) : base(session) { }
        string name, address, floor, room;
        EventContact contact;
        public string Name { get => name; set => SetPropertyValue(nameof(Name), ref name, value); }
        public string Address { get => address; set => SetPropertyValue(nameof(Address), ref address, value); }
        public string Floor { get => floor; set => SetPropertyValue(nameof(Floor), ref floor, value); }
        public string Room { get => room; set => SetPropertyValue(nameof(Room), ref room, value); }
        public EventContact Contact { get => contact; set => SetPropertyValue(nameof(Contact), ref contact, value); }
        /// <summary>
        /// Lists and lookups that show a location display its Name; a null Name yields null text.
        /// </summary>
        public override string ToString() => Name;
    }

    /// <summary>The venue's company and postal address.</summary>
    public class EventContact : XPObject
    {
        public EventContact(Session session) : base(session) { }
        string companyNameTotal, mailingAddressCity, mailingAddressPostalCode, mailingAddressStreet;
        public string CompanyNameTotal { get => companyNameTotal; set => SetPropertyValue(nameof(CompanyNameTotal), ref companyNameTotal, value); }
        public string MailingAddressCity { get => mailingAddressCity; set => SetPropertyValue(nameof(MailingAddressCity), ref mailingAddressCity, value); }
        public string MailingAddressPostalCode { get => mailingAddressPostalCode; set => SetPropertyValue(nameof(MailingAddressPostalCode), ref mailingAddressPostalCode, value); }
        public string MailingAddressStreet { get => mailingAddressStreet; set => SetPropertyValue(nameof(MailingAddressStreet), ref mailingAddressStreet, value); }
    }

    /// <summary>The events' store: the program's index database.</summary>
    public static class EventDataStore
    {
        /// <summary>
        /// Each call returns a new UnitOfWork, which the caller owns and disposes. Objects from one
        /// call's unit of work should not be linked to objects from another's, since each belongs
        /// to its own session.
        /// </summary>
        public static UnitOfWork CreateUnitOfWork() => UnitOfWorkExtensions.CreateUnitOfWork();
    }
}
