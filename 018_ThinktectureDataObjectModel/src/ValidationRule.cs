/*
 * Base for validation rules that check a whole object or one named column and return a string.
 */
namespace Thinktecture.DataObjectModel
{
   public abstract class ValidationRule
   {
      public abstract string Validate (object obj);
      public abstract string Validate (object obj, string columnName);
   }
}
