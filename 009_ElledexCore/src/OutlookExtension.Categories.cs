using System.Linq;

namespace Elledex.Core
{
    public static partial class OutlookExtension
    {
        /// <summary>
        /// Writes Elledex's categories (the master data's) into the profile's category list: deleted ones are
        /// removed, the others added with their colour and shortcut key. For a user whose master data entry
        /// says DeleteLocalCategories, the profile's own categories that Elledex doesn't hold are removed first.
        /// </summary>
        public static void WriteOICategories(Redemption.RDOSession session)
        {
            var categories = Common.MDB?.Categories;
            if (categories == null) return;
            var olCategories = session.Categories;
            if (Common.BenutzerAbs != null && Common.BenutzerAbs.DeleteLocalCategories)
                foreach (var local in olCategories.Cast<Redemption.RDOCategory>().ToList())
                    if (!categories.Any(c => !c.IsDeleted && string.Equals(c.Name, local.Name, System.StringComparison.OrdinalIgnoreCase)))
                        olCategories.Remove(local.Name);
            foreach (var category in categories.Where(c => !string.IsNullOrEmpty(c.Name)))
            {
                if (category.IsDeleted)
                {
                    if (olCategories[category.Name] != null) olCategories.Remove(category.Name);
                    continue;
                }
                var olCategory = olCategories[category.Name] ?? olCategories.Add(category.Name);
                olCategory.Color = category.ColorID;
                olCategory.ShortcutKey = (Redemption.rdoCategoryShortcutKey)category.ShortcutKey;
            }
        }
    }
}
