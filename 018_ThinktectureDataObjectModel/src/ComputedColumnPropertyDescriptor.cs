using System;
using System.ComponentModel;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// Describes a <see cref="ComputedColumn"/> as a read-only column of a view; its value is the
	/// column's function applied to the row.
	/// </summary>
	class ComputedColumnPropertyDescriptor : PropertyDescriptor
	{
		private ComputedColumn _column;
		private Type _componentType;

		public ComputedColumnPropertyDescriptor(ComputedColumn column, Type componentType, Attribute[] attrs)
			: base(column.ColumnName, attrs)
		{
			_column = column;
			_componentType = componentType;
		}

		public int Ordinal
		{
			get;
			set;
		}

		public override Type ComponentType
		{
			get { return _componentType; }
		}

		public override bool IsReadOnly
		{
			get { return true; }
		}

		public override Type PropertyType
		{
			get { return _column.ItemType; }
		}

		public override object GetValue(object component)
		{
			return _column.GetValue(component);
		}

		public override bool CanResetValue(object component)
		{
			return false;
		}

		public override void ResetValue(object component)
		{
		}

		public override void SetValue(object component, object value)
		{
		}

		public override bool ShouldSerializeValue(object component)
		{
			return false;
		}
	}
}
