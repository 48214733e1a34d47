/*
 * Holds the field, operator, value and separator strings of one expression piece. ToString joins
 * them with single spaces and prints a null part as empty text.
 */
namespace Thinktecture.DataObjectModel
{
   class ExpressionPart
   {
      public string Field;
      public string Operator;
      public string Value;
      public string Separator;

      public override string ToString()
      {
         return string.Format("{0} {1} {2} {3}",
            Field != null ? Field : string.Empty,
             Operator != null ? Operator : string.Empty,
             Value != null ? Value : string.Empty,
             Separator != null ? Separator : string.Empty
         );
      }
   }
}
