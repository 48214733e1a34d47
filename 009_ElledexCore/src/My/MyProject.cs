using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.Devices;

namespace Elledex.Core.My
{
    /// <summary>Visual Basic's My objects for this library's C# code: the computer and the application's info.</summary>
    internal static class MyProject
    {
        public static Computer Computer { get; } = new Computer();
        public static ApplicationBase Application { get; } = new ApplicationBase();
    }
}
