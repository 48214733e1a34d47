/*
 * Two internal enums list the joining words and comparison operators, each with None as zero.
 */
namespace Thinktecture.DataObjectModel
{
	internal enum Separators
	{
		None = 0,
		And = 1,
		Or = 2,
	}

	internal enum Operators
	{
		None = 0,
		Equals = 1,
		NotEquals = 2,
		SmallerThan = 3,
		GreaterThan = 4,
		Like = 5,
	}
}
