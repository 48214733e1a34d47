using System;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// Allows undoing changes if the scope does not complete.
	/// </summary>
	/// <typeparam name="T"></typeparam>
	public class UndoScope<T> : IDisposable
		where T : DataObject
	{
		private DataObjectList<T> _list;
		private int _undoStackIndex;
		private bool _completed;

		/// <summary>
		/// Initializes a new instance of the <see cref="UndoScope&lt;T&gt;"/> class.
		/// </summary>
		/// <param name="list">The list.</param>
		public UndoScope(DataObjectList<T> list)
		{
			_list = list;
			// Records the undo stack depth at creation; Dispose undoes entries until the stack is
			// back to this depth.
			_undoStackIndex = _list.UndoStack.Count;
			_completed = false;
		}

		/// <summary>
		/// Completes the scope and commits the changes to the underlying list.
		/// </summary>
		public void Complete()
		{
			_completed = true;
		}

		/// <summary>
		/// Disposes this instance and rolls back the changes if <see cref="Complete()"/> has not been called.
		/// </summary>
		public void Dispose()
		{
			if (!_completed)
			{
				// undo if we're not completed
				while (_list.UndoStack.Count > _undoStackIndex)
				{
					_list.Undo();
				}
			}
		}
	}
}
