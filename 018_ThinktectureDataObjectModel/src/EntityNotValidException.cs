using System;

namespace Thinktecture.DataObjectModel.Validation
{
	/// <summary>
	/// Thrown when a data object does not pass its validation.
	/// </summary>
	[Serializable]
	public class EntityNotValidException : Exception
	{
		public EntityNotValidException(string message)
			: base(message)
		{
		}
	}
}
