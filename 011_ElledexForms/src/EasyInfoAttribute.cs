using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Xpo.Metadata;
using DevExpress.XtraGrid.Columns;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    public static class EasyInfoExtensions
    {
        /// <summary>The EasyInfo of the property the column shows, in the rows of its grid's data source (Nothing when it has none).</summary>
        public static EasyInfoAttribute GetEasyInfo(this GridColumn column)
        {
            object source = column.View?.DataSource;
            if (source is RealTimeSource realTime) source = realTime.DataSource;
            var property = source == null ? null : ListBindingHelper.GetListItemProperties(source).Find(column.FieldName, false);
            var info = property?.Attributes.OfType<EasyInfoAttribute>().FirstOrDefault();
            if (info != null && string.IsNullOrEmpty(info.Name)) info.Name = column.FieldName;
            return info;
        }

        /// <summary>The member's attribute of that type (Nothing when it has none).</summary>
        public static T GetAttributeValue<T>(this XPMemberInfo member) where T : Attribute =>
            (T)member.FindAttributeInfo(typeof(T));
    }
}
