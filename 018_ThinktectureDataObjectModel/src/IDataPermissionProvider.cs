using System;
using System.Security.Principal;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// Interface for classes that can provide data access permission information.
	/// </summary>
	public interface IDataPermissionProvider
	{
		/// <summary>
		/// Gets the permission to execute INSERT, UPDATE and DELETE operations for a specific list
		/// </summary>
		/// <param name="principal">Represents the identity and security roles of the caller.</param>
		/// <param name="dataObjectType">The type of the data object.</param>
		/// <returns></returns>
		DataOperationPermissionType GetListOperationPermissions(IPrincipal principal, Type dataObjectType);

		/// <summary>
		/// Determines the type of the column restriction.
		/// </summary>
		/// <param name="principal">Represents the identity and security roles of the caller.</param>
		/// <param name="dataObjectType">The type of the data object.</param>
		/// <param name="columnName">Name of the column.</param>
		/// <returns></returns>
		DataColumnRestrictionType CheckColumnRestriction(IPrincipal principal, Type dataObjectType, string columnName);

		/// <summary>
		/// Determines whether [supports row operation permission].
		/// </summary>
		/// <returns>
		/// 	<c>true</c> if [supports row operation permission]; otherwise, <c>false</c>.
		/// </returns>
		bool SupportsRowOperationPermission();

		/// <summary>
		/// Checks the row operation permission.
		/// </summary>
		/// <param name="principal">Represents the identity and security roles of the caller.</param>
		/// <param name="row">The row.</param>
		/// <param name="operationType">Type of the operation.</param>
		/// <returns></returns>
		bool CheckRowOperationPermission(IPrincipal principal, DataObject row, DataOperationPermissionType operationType);
	}
}
