/*
 * Declares three integer enums: account categories as single-bit values, busy statuses numbered
 * implicitly from zero, and user property types with explicit, gapped codes.
 */
using System;
using System.Runtime.InteropServices;

namespace Redemption
{
    [Guid("38F8FD34-2247-4729-BE9E-F34080C67867")]
    public enum rdoAccountCategory
    {
        /// <summary>
        /// Each value is a distinct bit, so acStore | acMail gives 3.
        /// </summary>
        acStore = 0x00000001,
        acMail = 0x00000002,
        acAddressBook = 0x00000004
    }

    public enum rdoBusyStatus
    {
        /// <summary>
        /// Unnumbered members count from 0, so inserting or reordering a member shifts every later
        /// value.
        /// </summary>
        olFree,
        olTentative,
        olBusy,
        olOutOfOffice,
        olWorkingElsewhere
    }

    public enum rdoUserPropertyType
    {
        /// <summary>
        /// Codes skip numbers such as 2 and 4, so new members need explicit values.
        /// </summary>
        olOutlookInternal = 0,
        olText = 1,
        olNumber = 3,
        olDateTime = 5,
        olYesNo = 6,
        olDuration = 7,
        olKeywords = 11,
        olPercent = 12,
        olCurrency = 14,
        olFormula = 18,
        olCombination = 19,
        olInteger = 20
    }
}
