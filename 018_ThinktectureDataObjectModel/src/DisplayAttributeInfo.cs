using System;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// Display attribute information.
	/// </summary>
	[Serializable]
	public class DisplayAttributeInfo
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="DisplayAttributeInfo"/> class.
		/// </summary>
		public DisplayAttributeInfo()
		{
			// ReadOnly is assigned false here, the same as the bool default.
			PropertyName = String.Empty;
			DisplayName  = string.Empty;
			Browsable    = true;
			ReadOnly     = false;
			Description  = String.Empty;
			Ordinal      = 0;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="DisplayAttributeInfo"/> class.
		/// </summary>
		/// <param name="propertyName">Property name.</param>
		/// <param name="displayName">Display name.</param>
		/// <param name="browsable">if set to <see langword="true"/> [browsable].</param>
		/// <param name="readOnly">if set to <see langword="true"/> [read only].</param>
		/// <param name="description">Description.</param>
		public DisplayAttributeInfo( string propertyName, string displayName, bool browsable, bool readOnly, string description )
		{
			// Arguments are stored as given with no null check, so these constructors can leave
			// PropertyName, DisplayName or Description null. The parameterless constructor is the
			// only one that starts every string as empty.
			PropertyName = propertyName;
			DisplayName  = displayName;
			Browsable    = browsable;
			ReadOnly     = readOnly;
			Description  = description;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="DisplayAttributeInfo"/> class.
		/// </summary>
		/// <param name="propertyName">Property name.</param>
		/// <param name="displayName">Display name.</param>
		/// <param name="browsable">if set to <see langword="true"/> [browsable].</param>
		/// <param name="readOnly">if set to <see langword="true"/> [read only].</param>
		public DisplayAttributeInfo( string propertyName, string displayName, bool browsable, bool readOnly) : this( propertyName, displayName, browsable, readOnly, String.Empty )
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="DisplayAttributeInfo"/> class.
		/// </summary>
		/// <param name="propertyName">Property name.</param>
		/// <param name="browsable">if set to <see langword="true"/> [browsable].</param>
		public DisplayAttributeInfo( string propertyName, bool browsable) : this( propertyName, string.Empty, browsable, false, String.Empty )
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="DisplayAttributeInfo"/> class.
		/// </summary>
		/// <param name="propertyName">Property name.</param>
		/// <param name="displayName">Display name.</param>
		public DisplayAttributeInfo( string propertyName, string displayName ) : this( propertyName, displayName, true, false, String.Empty )
		{
		}

		/// <summary>
		/// Gets or sets the ordinal.
		/// </summary>
		/// <value>The ordinal.</value>
		public int Ordinal
		{
			// Only the parameterless constructor assigns this, and it assigns zero. The other
			// constructors leave it at the int default of zero, so any non-zero order must be set
			// through this property afterwards.
			get; set;
		}
		
		/// <summary>
		/// Gets or sets the name of the property.
		/// </summary>
		/// <value>The name of the property.</value>
		public string PropertyName
		{
			get; set;
		}

		/// <summary>
		/// Gets or sets the display name.
		/// </summary>
		/// <value>The display name.</value>
		public string DisplayName
		{
			get; set;
		}

		/// <summary>
		/// Gets or sets a value indicating whether this <see cref="DisplayAttributeInfo"/> is browsable.
		/// </summary>
		/// <value><see langword="true"/> if browsable; otherwise, <see langword="false"/>.</value>
		public bool Browsable
		{
			// The two-argument constructor that takes a display name always passes true here. The
			// one that takes a browsable flag pairs it with an empty display name.
			get; set;
		}
		
		/// <summary>
		/// Gets or sets a value indicating whether this <see cref="DisplayAttributeInfo"/> is readonly.
		/// </summary>
		/// <value><see langword="true"/> if readonly; otherwise, <see langword="false"/>.</value>
		public bool ReadOnly
		{
			// The shorter constructors chain with false here, so only the four- and five-argument
			// forms can create a read-only entry.
			get; set;
		}
		
		/// <summary>
		/// Gets or sets the description.
		/// </summary>
		/// <value>The description.</value>
		public string Description
		{
			get;set;
		}

		/// <summary>
		/// Converts to string.
		/// </summary>
		/// <returns>Descriptive string.</returns>
		public override string ToString()
		{
			// A null or empty PropertyName falls back to the base text, which is the full type
			// name, so the label never shows empty brackets.
			if(!String.IsNullOrEmpty(PropertyName)) 
				return String.Format("DisplayAttributeInfo [{0}]", PropertyName);
			else
				return base.ToString ();
		}
	}
}
