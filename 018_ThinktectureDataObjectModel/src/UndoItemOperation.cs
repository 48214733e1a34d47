namespace Thinktecture.DataObjectModel
{
    using System;
    using System.Text;

    /// <summary>
    /// Represents an undo item operation.
    /// </summary>
    [Serializable]
    public struct UndoItemOperation
    {
        #region Constructors + Destructor

        /// <summary>
        /// Initializes a new instance of the <see cref="UndoItemOperation"/> struct.
        /// </summary>
        /// <param name="propertyName">name of the property</param>
        /// <param name="propertyValue">property value</param>
        public UndoItemOperation(string propertyName, object propertyValue)
        {
            this.PropertyName = propertyName;
            this.PropertyValue = propertyValue;
            this.Name = string.Empty;
            this.Description = string.Empty;
            this.IsEditing = false;
        }
        #endregion
        #region Properties
        #region Empty

        /// <summary>
        /// Gets an empty undo item
        /// </summary>
        public static UndoItemOperation Empty
        {
            get
            {
                return new UndoItemOperation();
            }
        }
        #endregion
        #region IsEmpty

        /// <summary>
        /// Gets a value indicating whether this <see cref="UndoItemOperation"/> is empty.
        /// </summary>
        /// <value><c>true</c> if empty; otherwise, <c>false</c>.</value>
        public bool IsEmpty
        {
            get
            {
                return string.IsNullOrEmpty(this.Name) && string.IsNullOrEmpty(this.PropertyName);
            }
        }
        #endregion
        #endregion

        #region Methods
        #region ToString

        /// <summary>
        /// Returns a <see cref="T:System.String"/> that represents the current <see cref="T:System.Object"/>.
        /// </summary>
        /// <returns>
        /// A <see cref="T:System.String"/> that represents the current <see cref="T:System.Object"/>.
        /// </returns>
        public override string ToString()
        {
            StringBuilder retValue = new StringBuilder();

            retValue.Append("UndoItemOperation [").Append(this.PropertyName);

            if (!string.IsNullOrEmpty(this.Name))
            {
                retValue.Append(" (Name: ").Append(this.Name).Append(") ");
            }

            if (!string.IsNullOrEmpty(this.PropertyName))
            {
                retValue.Append(this.PropertyName);
            }

            if (this.PropertyValue != null)
            {
                retValue.Append(", ");
                retValue.Append(this.PropertyValue.ToString());
            }

            retValue.Append(']');

            return retValue.ToString();
        }
        #endregion
        #endregion

        #region Fields
        #region Name

        /// <summary>
        /// Item operation name.
        /// </summary>
        public string Name;
        #endregion
        #region Description

        /// <summary>
        /// Item operation description.
        /// </summary>
        public string Description;

        /// <summary>
        /// operation property name
        /// </summary>
        public string PropertyName;

        /// <summary>
        /// operation property value
        /// </summary>
        public object PropertyValue;

        /// <summary>
        /// Indicates whether the operation belongs to an edit.
        /// </summary>
        public bool IsEditing;
        #endregion
        #endregion
    }
}
