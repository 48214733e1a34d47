using System.ComponentModel;
using DevExpress.Xpo.Metadata;

namespace Elledex.Core
{
    public static partial class XPOExtension
    {
        /// <summary>Gives an index column the name the grids show for it.</summary>
        public static void SetDisplayNameAttribute(XPMemberInfo member, string displayName)
        {
            member.RemoveAttribute(typeof(DisplayNameAttribute));
            member.AddAttribute(new DisplayNameAttribute(displayName));
        }

        /// <summary>Gives the class's column of this name the name the grids show for it; nothing when the class has no such column.</summary>
        public static void SetDisplayNameAttribute(XPClassInfo classInfo, string memberName, string displayName)
        {
            XPMemberInfo member = classInfo.FindMember(memberName);
            if (member != null)
                SetDisplayNameAttribute(member, displayName);
        }
    }

    /// <summary>The states of an Outlook task, by their Outlook numbers.</summary>
    public enum eOlTaskStatus
    {
        olTaskNotStarted = 0,
        olTaskInProgress = 1,
        olTaskComplete = 2,
        olTaskWaiting = 3,
        olTaskDeferred = 4
    }
}
