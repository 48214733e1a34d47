using System;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// Describes the restriction that applies to a column
	/// </summary>
	public enum DataColumnRestrictionType
	{
		/// <summary>
		/// No restriction
		/// </summary>
		Unrestricted = 0,
		/// <summary>
		/// The column is hidden
		/// </summary>
		Hidden,
		/// <summary>
		/// The column is read-only
		/// </summary>
		ReadOnly,
	}

	/// <summary>
	/// Specifies the edit state of a <see cref="DataObject"/> and <see cref="DataObjectList{T}"/> objects.
	/// </summary>
	[System.Runtime.Serialization.DataContract]
	public enum DataObjectEditMode : byte
	{
		/// <summary>
		/// The object is not being edited -- <see cref="DataObject"/> CancelEditXXX and EndEditXXX will yield 
		/// an exception in this mode. <see cref="DataObjectList{T}"/> UndoInfo will be ignored.
		/// Events will be raised as <see cref="System.ComponentModel.ListChangedType.ItemAdded"/> and <see cref="System.ComponentModel.ListChangedType.ItemDeleted"/> 
		/// please refer to <see cref="System.ComponentModel.IBindingList"/> for more information.
		/// </summary>
		[System.Runtime.Serialization.EnumMember]
		Read,
		/// <summary>
		/// The object is in non-undo edit mode -- <see cref="DataObject"/> BeginEdit.
		/// During this mode <see cref="DataObjectList{T}"/> UndoInfo will be noted, events will be completely suppressed.
		/// Please refer to <see cref="System.ComponentModel.IBindingList"/> for more information.
		/// </summary>
		[System.Runtime.Serialization.EnumMember]
		Edit,
		/// <summary>
		/// The object is in undo mode -- <see cref="UndoableObject.Undo"/>
		/// During this mode, <see cref="DataObjectList{T}"/> UndoInfo will be ignored, events will be suppressed.
		/// Please refer to <see cref="System.ComponentModel.IBindingList"/> for more information.
		/// </summary>
		[System.Runtime.Serialization.EnumMember]
		DoingUndo,
		/// <summary>
		/// The object is in redo mode -- <see cref="UndoableObject.Redo"/>
		/// During this mode, <see cref="DataObjectList{T}"/> UndoInfo will be ignored, events will be suppressed.
		/// Please refer to <see cref="System.ComponentModel.IBindingList"/> for more information.
		/// </summary>
		[System.Runtime.Serialization.EnumMember]
		DoingRedo,
	}

	/// <summary>
	/// Represents different states based on which the <see cref="DataObjectList{T}.UndoStack"/> can do USP or inline statements.
	/// </summary>
	[System.Runtime.Serialization.DataContract]
	public enum DataObjectStateType
	{
		/// <summary>
		/// The object is not new and is unchanged -- No operation needs to be performed on the item.
		/// </summary>
		[System.Runtime.Serialization.EnumMember]
		Unchanged = 0,
		/// <summary>
		/// The object has been created and requires insert -- Insert statement or procedure will run.
		/// </summary>
		[System.Runtime.Serialization.EnumMember]
		Insert,
		/// <summary>
		/// The object has been changed and requires update -- Update statement or procedure will run.
		/// </summary>
		[System.Runtime.Serialization.EnumMember]
		Update,
		/// <summary>
		/// The object has been removed and requires deletion -- Delete statement or procedure will run.
		/// </summary>
		[System.Runtime.Serialization.EnumMember]
		Delete,
		/// <summary>
		/// Name used by callers for <see cref="Update"/>.
		/// </summary>
		Changed = Update,
		/// <summary>
		/// Name used by callers for <see cref="Update"/>.
		/// </summary>
		Modified = Update,
		/// <summary>
		/// Name used by callers for <see cref="Unchanged"/>.
		/// </summary>
		Unmodified = Unchanged,
		/// <summary>
		/// Name used by callers for a stored item without pending changes, that is <see cref="Unchanged"/>.
		/// </summary>
		Existing = Unchanged,
	}

	/// <summary>
	/// Names of <see cref="DataObjectStateType"/> values under the name some callers use.
	/// </summary>
	public static class ObjectState
	{
		/// <summary>
		/// <see cref="DataObjectStateType.Unchanged"/>
		/// </summary>
		public const DataObjectStateType Unchanged = DataObjectStateType.Unchanged;
	}

	/// <summary>
	/// Provides flags to identify each database operation (INSERT, UPDATE or DELETE).
	/// </summary>
	[Flags]
	public enum DataOperationPermissionType
	{
		/// <summary>
		///	No operation permitted
		/// </summary>
		None = 0,
		/// <summary>
		/// Allows insertions
		/// </summary>
		Insert = 0x01,
		/// <summary>
		/// Allows updates
		/// </summary>
		Update = 0x02,
		/// <summary>
		/// Allows deletes
		/// </summary>
		Delete = 0x04,
	}

	/// <summary>
	/// Provides informations about the kind of image one might want to use to indicate the type of a data object
	/// </summary>
	public enum DataTypeImage
	{
		/// <summary>
		/// A numeric image
		/// </summary>
		Numeric = 0,
		/// <summary>
		/// An alphanumeric image
		/// </summary>
		String,
		/// <summary>
		/// A date time image
		/// </summary>
		DateTime,
		/// <summary>
		/// A boolean image
		/// </summary>
		Bool,
		/// <summary>
		/// An image
		/// </summary>
		Image,
	}
}
