/*
 * Builds proxy types at run time with Reflection.Emit, and turns text filter expressions into C#
 * source text. For a data object type, a ProxyFactory emits a public subclass of DataObject that
 * keeps the wrapped object in a private field and mirrors each public read-write property onto it.
 * Each mirrored setter calls OnPropertyChanging and OnPropertyChanged around the write, and each
 * mirrored property carries display attributes taken from a DisplayAttributeInfo list. Proxies are
 * made one at a time or gathered into a DataObjectList of the proxy type. ExpressionConverter
 * rewrites a filter in three passes (operators and literals, then field names, then function
 * calls) and can split a filter into ExpressionPart pieces. DataPropertyDescriptor wraps a
 * property descriptor so that attributes decide visibility, read-only state and whether a write
 * goes through.
 */
namespace Thinktecture.DataObjectModel
{
  using System;
  using System.Collections;
  using System.Collections.Generic;
  using System.ComponentModel;
  using System.Diagnostics;
  using System.Linq;
  using System.Reflection;
  using System.Text;
  using System.Reflection.Emit;

  /// <summary>
  /// Class for dynamically creating proxies for data objects.
  /// </summary>
  public class ProxyFactory
  {
    /// <summary>
    /// One dynamic assembly and module per factory receive every proxy type the factory builds, so
    /// Save can write all of them out together.
    /// </summary>
    private AssemblyBuilder _assemblyBuilder;
    private ModuleBuilder _moduleBuilder;
    /// <summary>
    /// Holds the type currently being emitted. CreateProxyType sets it, and the private helpers add
    /// members to it, so they only work during a CreateProxyType call, and one factory can build
    /// only one type at a time.
    /// </summary>
    private TypeBuilder _typeBuilder;

    /// <summary>
    /// Initializes a new <see cref="ProxyFactory"/> instance.
    /// </summary>
    public ProxyFactory()
    {
      var assemblyName = new AssemblyName("DataObjectProxies.dll");
      // RunAndSave lets the emitted types be instantiated in this process and also written to disk
      // by Save.
      _assemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(assemblyName, AssemblyBuilderAccess.RunAndSave);
      // The module file is named after the assembly, which gives Save a module file to write; the
      // false argument turns off debug symbol emission.
      _moduleBuilder = _assemblyBuilder.DefineDynamicModule(assemblyName.Name, assemblyName.Name, false);
    }

    /// <summary>
    /// Adds a property backed directly by a field of the type being built. The getter returns the
    /// field and, when createSetter is true, the setter stores its argument in it. The property is
    /// marked Browsable(false), so designers that honour BrowsableAttribute do not show it.
    /// CreateProxyType uses this for OriginalObject, which exposes the wrapped data object itself.
    /// </summary>
    private void CreateProperty(string name, Type propertyType, bool createSetter, FieldBuilder propertyField)
    {
      var prop = _typeBuilder.DefineProperty(name, PropertyAttributes.None, propertyType, Type.EmptyTypes);
      var attr = typeof(BrowsableAttribute).GetConstructor(new Type[] {typeof(bool)});
      var attrBuilder = new CustomAttributeBuilder(attr, new object[] { false });
      prop.SetCustomAttribute(attrBuilder);

      // Only Public is set, without SpecialName or Virtual, so these accessors are ordinary public
      // methods; SetGetMethod and SetSetMethod are what tie them to the property.
      var accessorAttributes = MethodAttributes.Public;
      var getPropMethod = _typeBuilder.DefineMethod("get_" + name,
        accessorAttributes,
        propertyType,
        Type.EmptyTypes);
      var il = getPropMethod.GetILGenerator();

      il.Emit(OpCodes.Ldarg_0);
      il.Emit(OpCodes.Ldfld, propertyField);
      il.Emit(OpCodes.Ret);

      prop.SetGetMethod(getPropMethod);

      if (!createSetter)
        return;

      var setPropMethod = _typeBuilder.DefineMethod("set_" + name,
        accessorAttributes,
        null,
        new Type[] { propertyType });
      il = setPropMethod.GetILGenerator();
      il.Emit(OpCodes.Ldarg_0);
      il.Emit(OpCodes.Ldarg_1);
      il.Emit(OpCodes.Stfld, propertyField);
      il.Emit(OpCodes.Ret);

      prop.SetSetMethod(setPropMethod);
    }

    /// <summary>
    /// Mirrors onto the proxy each public instance property declared directly on the data object
    /// type that has both a public getter and a public setter. Inherited, read-only and write-only
    /// properties get no proxy property. Getters read through the wrapped object held in
    /// dataObjectField. Setters pass the property name to the base type's OnPropertyChanging and
    /// OnPropertyChanged around the wrapped setter, so change notifications come from the proxy.
    /// </summary>
    void CreateDataObjectProperties(Type baseType, Type dataObjectType, FieldBuilder dataObjectField, List<DisplayAttributeInfo> attribInfos)
    {
      foreach (var sourceProperty in dataObjectType.GetProperties(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly))
        if (sourceProperty.GetSetMethod() != null 
            && sourceProperty.GetGetMethod() != null
            && sourceProperty.GetSetMethod().IsPublic
            && sourceProperty.GetGetMethod().IsPublic)
        {
          // Display metadata comes from each DisplayAttributeInfo whose PropertyName equals the
          // property name, compared case-sensitively. A property with no matching entry gets none
          // of these attributes, and several matching entries attach them once per entry.
          var prop = _typeBuilder.DefineProperty(sourceProperty.Name, PropertyAttributes.None, sourceProperty.PropertyType, Type.EmptyTypes);
          foreach (var attrInfo in attribInfos)
          {
            if (attrInfo.PropertyName.Equals(sourceProperty.Name))
            {
              // DisplayName and Description are attached only when their text is non-empty, while
              // Browsable and ReadOnly are attached for every matching entry and always carry that
              // entry's values.
              if (!String.IsNullOrEmpty(attrInfo.DisplayName))
              {
                var attr = typeof(DisplayNameAttribute).GetConstructor(new Type[] {typeof(string)});
                var attrBuilder = new CustomAttributeBuilder(attr, new object[] { attrInfo.DisplayName });
                prop.SetCustomAttribute(attrBuilder);
              }

              if (!String.IsNullOrEmpty(attrInfo.Description))
              {
                var attr = typeof(DescriptionAttribute).GetConstructor(new Type[] { typeof(string) });
                var attrBuilder = new CustomAttributeBuilder(attr, new object[] { attrInfo.Description });
                prop.SetCustomAttribute(attrBuilder);
              }

              var attrBrowsable = typeof(BrowsableAttribute).GetConstructor(new Type[] { typeof(bool) });
              var attrBrowsableBuilder = new CustomAttributeBuilder(attrBrowsable, new object[] { attrInfo.Browsable });
              prop.SetCustomAttribute(attrBrowsableBuilder);

              var attrReadOnly = typeof(ReadOnlyAttribute).GetConstructor(new Type[] { typeof(bool) });
              var attrReadOnlyBuilder = new CustomAttributeBuilder(attrReadOnly, new object[] { attrInfo.ReadOnly });
              prop.SetCustomAttribute(attrReadOnlyBuilder);
            }
          }

          var accessorAttributes = MethodAttributes.Public;

          var getPropMethod = _typeBuilder.DefineMethod("get_" + sourceProperty.Name, accessorAttributes, sourceProperty.PropertyType, Type.EmptyTypes);
          var il = getPropMethod.GetILGenerator();
          var retLabel = il.DefineLabel();

          // The local and the branch to the very next instruction do not change the result: the
          // getter returns exactly what the wrapped object's getter returns.
          il.DeclareLocal(sourceProperty.PropertyType);
          il.Emit(OpCodes.Ldarg_0);
          il.Emit(OpCodes.Ldfld, dataObjectField);
          il.EmitCall(OpCodes.Callvirt, sourceProperty.GetGetMethod(), Type.EmptyTypes);
          il.Emit(OpCodes.Stloc_0);
          il.Emit(OpCodes.Br_S, retLabel);
          il.MarkLabel(retLabel);
          il.Emit(OpCodes.Ldloc_0);
          il.Emit(OpCodes.Ret);

          prop.SetGetMethod(getPropMethod);

          var setPropMethod = _typeBuilder.DefineMethod("set_" + sourceProperty.Name, accessorAttributes, null, new Type[] { sourceProperty.PropertyType });
          il = setPropMethod.GetILGenerator();
          il.Emit(OpCodes.Ldarg_0);
          il.Emit(OpCodes.Ldstr, sourceProperty.Name);
          // OnPropertyChanging is looked up by name among the base type's non-public instance
          // methods and receives the property name string. The lookup must find exactly one such
          // method taking a string, or emitting this call fails while the type is built.
          il.Emit(OpCodes.Call, baseType.GetMethod("OnPropertyChanging", BindingFlags.Instance | BindingFlags.NonPublic));
          il.Emit(OpCodes.Ldarg_0);
          il.Emit(OpCodes.Ldfld, dataObjectField);
          il.Emit(OpCodes.Ldarg_1);
          // The actual write happens here, on the wrapped object from the field with the new value
          // from Ldarg_1, between the two notifications. If the wrapped setter throws,
          // OnPropertyChanged is not reached.
          il.Emit(OpCodes.Callvirt, sourceProperty.GetSetMethod());
          il.Emit(OpCodes.Ldarg_0);
          il.Emit(OpCodes.Ldstr, sourceProperty.Name);
          il.Emit(OpCodes.Call, baseType.GetMethod("OnPropertyChanged", BindingFlags.Instance | BindingFlags.NonPublic));
          il.Emit(OpCodes.Ret);

          prop.SetSetMethod(setPropMethod);
        }
    }

    /// <summary>
    /// Adds an Error property and a string-keyed Item indexer to the proxy, both Browsable(false).
    /// The Error getter loads the wrapped object from handlerField and calls the base type's public
    /// Error getter on it. The indexer getter calls the base type's Item getter on the proxy itself
    /// and passes the key through.
    /// </summary>
    private void OverrideIDataErrorInfo(Type baseType, FieldBuilder handlerField)
    {
      var errorProperty = baseType.GetProperty("Error");
      var getErrorProp = _typeBuilder.DefineProperty("Error", PropertyAttributes.None, typeof(String), Type.EmptyTypes);

      var attr = typeof(BrowsableAttribute).GetConstructor(new Type[] { typeof(bool) });
      var attrBuilder = new CustomAttributeBuilder(attr, new object[] { false });
      getErrorProp.SetCustomAttribute(attrBuilder);

      var accessorAttributes = MethodAttributes.Public;

      var getPropMethod = _typeBuilder.DefineMethod("get_Error", accessorAttributes, typeof(String), Type.EmptyTypes);
      var il = getPropMethod.GetILGenerator();
      var retLabel = il.DefineLabel();

      // As in the mirrored property getters, the local and the branch to the next instruction only
      // hand back the call's result.
      il.DeclareLocal(errorProperty.PropertyType);
      il.Emit(OpCodes.Ldarg_0);
      il.Emit(OpCodes.Ldfld, handlerField);
      il.EmitCall(OpCodes.Callvirt, errorProperty.GetGetMethod(), Type.EmptyTypes);
      il.Emit(OpCodes.Stloc_0);
      il.Emit(OpCodes.Br_S, retLabel);
      il.MarkLabel(retLabel);
      il.Emit(OpCodes.Ldloc_0);
      il.Emit(OpCodes.Ret);

      getErrorProp.SetGetMethod(getPropMethod);

      var indexerProp = baseType.GetProperty("Item");
      var getItemProp = _typeBuilder.DefineProperty("Item", PropertyAttributes.None, typeof(string), new Type[] { typeof(string) });

      var itemAttr = typeof(BrowsableAttribute).GetConstructor(new Type[] { typeof(bool) });
      var itemAttrBuilder = new CustomAttributeBuilder(itemAttr, new object[] { false });
      getItemProp.SetCustomAttribute(itemAttrBuilder);

      // Virtual without NewSlot makes this get_Item reuse the slot of a matching virtual get_Item
      // in the base type, if there is one. get_Error above is only Public.
      var itemAccessorAttributes = MethodAttributes.Public
                         | MethodAttributes.SpecialName
                         | MethodAttributes.HideBySig
                         | MethodAttributes.Virtual;

      var getItemMethod = _typeBuilder.DefineMethod("get_Item", itemAccessorAttributes, typeof(String), new Type[] { typeof(string) });
      il = getItemMethod.GetILGenerator();

      il.Emit(OpCodes.Ldarg_0);
      il.Emit(OpCodes.Ldarg_1);
      // Call, not Callvirt, runs the base type's own getter directly; a virtual call would
      // dispatch back to this accessor whenever it has taken over the base slot.
      il.Emit(OpCodes.Call, indexerProp.GetGetMethod());
      il.Emit(OpCodes.Ret);

      getItemProp.SetGetMethod(getItemMethod);
    }

    /// <summary>
    /// Create a proxy object for the given data object of type T.
    /// </summary>
    /// <typeparam name="T">Type of data object.</typeparam>
    /// <param name="sourceObject">Data object for which the proxy should be created.</param>
    /// <param name="attribInfos">The list of DisplayAttributeInfo for the given data object.</param>
    public T CreateProxy<T>(object sourceObject, List<DisplayAttributeInfo> attribInfos)
    {
      // The proxy type exists only at run time, so T can only name one of its base types or
      // interfaces, such as DataObject; any other T makes the cast throw InvalidCastException.
      return (T)CreateProxy(sourceObject, attribInfos);
    }

    /// <summary>
    /// Create a proxy object for the given data object.
    /// </summary>
    /// <param name="dataObject">Data object for which the proxy should be created.</param>
    /// <param name="attribInfos">The list of DisplayAttributeInfo for the given data object.</param>
    public object CreateProxy(object dataObject, List<DisplayAttributeInfo> attribInfos)
    {
      // Each call emits a new proxy type named after the data object's runtime type, so repeated
      // calls for one type ask the module for the same type name again. To make many proxies,
      // build the type once with CreateProxyType and then use CreateProxy(Type, object). The
      // one-argument constructor makes the proxy wrap the given object instead of creating a new
      // one.
      return Activator.CreateInstance(CreateProxyType(dataObject.GetType(), attribInfos), new object[] { dataObject });
    }

    /// <summary>
    /// Create a proxy of the given type with the given data object.
    /// </summary>
    /// <param name="proxyType"></param>
    /// <param name="dataObject"></param>
    public object CreateProxy(Type proxyType, object dataObject)
    {
      // Uses the proxy's one-argument constructor, which stores dataObject as the wrapped object;
      // dataObject must fit that constructor's parameter type, or Activator finds no matching
      // constructor.
      return Activator.CreateInstance(proxyType, new object[] { dataObject });
    }

    /// <summary>
    /// Create a proxy object type for a data object of type T.
    /// </summary>
    public Type CreateProxyType<T>(List<DisplayAttributeInfo> attribInfos)
    {
      return CreateProxyType(typeof(T), attribInfos);
    }

    /// <summary>
    /// Create a proxy object type for a data object of type dataObjectType.
    /// </summary>
    public Type CreateProxyType(Type dataObjectType, List<DisplayAttributeInfo> attribInfos)
    {
      // The name is the data type's simple name plus _Proxy, so Customer gives Customer_Proxy.
      // Namespaces are dropped, so two data types with the same simple name lead to the same proxy
      // type name in the module.
      var typeName = new StringBuilder(dataObjectType.Name).Append("_Proxy").ToString();
      var baseType = typeof(DataObject);

      _typeBuilder = _moduleBuilder.DefineType(typeName,
                     TypeAttributes.Public | TypeAttributes.AutoClass | TypeAttributes.BeforeFieldInit,
                     baseType);

      // Holds the wrapped data object; both constructors fill it and every generated accessor
      // reads it.
      var handlerField = _typeBuilder.DefineField("_originalObject", dataObjectType, FieldAttributes.Private);

      // The parameterless constructor calls the base constructor first and then stores a new data
      // object made by the data type's public parameterless constructor. If the data type has no
      // such constructor, GetConstructor returns null and emitting Newobj fails while the proxy
      // type is built.
      var ctor = _typeBuilder.DefineConstructor(MethodAttributes.Public, CallingConventions.ExplicitThis, new Type[] { });
      var il = ctor.GetILGenerator();
      il.Emit(OpCodes.Ldarg_0);
      il.Emit(OpCodes.Call, baseType.GetConstructor(new Type[] { }));
      il.Emit(OpCodes.Ldarg_0);
      il.Emit(OpCodes.Newobj, dataObjectType.GetConstructor(new Type[] { }));
      il.Emit(OpCodes.Stfld, handlerField);
      il.Emit(OpCodes.Ret);

      // This constructor stores its argument before calling the base constructor, so the field is
      // already set while the base constructor runs; the parameterless constructor above sets it
      // only afterwards.
      var dataObjectCtor = _typeBuilder.DefineConstructor(MethodAttributes.Public, CallingConventions.ExplicitThis, new Type[] { dataObjectType });
      il = dataObjectCtor.GetILGenerator();
      il.Emit(OpCodes.Ldarg_0);
      il.Emit(OpCodes.Ldarg_1);
      il.Emit(OpCodes.Stfld, handlerField);
      il.Emit(OpCodes.Ldarg_0);
      il.Emit(OpCodes.Call, baseType.GetConstructor(new Type[] { }));
      il.Emit(OpCodes.Ret);

      // The helpers all add to _typeBuilder, so they must run after DefineType above and before
      // CreateType below, which returns the runtime Type; after CreateType the builder takes no
      // more members.
      CreateDataObjectProperties(baseType, dataObjectType, handlerField, attribInfos);
      OverrideIDataErrorInfo(baseType, handlerField);
      // OriginalObject also gets a setter, so the wrapped object can be replaced on an existing
      // proxy; it uses the same field as the mirrored properties.
      CreateProperty("OriginalObject", dataObjectType, true, handlerField);

      return _typeBuilder.CreateType();
    }

    /// <summary>
    /// Creates a generic list containing proxies.
    /// </summary>
    /// <typeparam name="T">Type of proxy.</typeparam>
    /// <param name="primaryKeyFields">The name of the primary key field. The indexer works with KeyValuePair's. The Key is the name of the primary key field and is always string. The Value is the value in this column.</param>
    /// <returns></returns>
    public IDataObjectProxyList CreateProxyCollection<T>(params string[] primaryKeyFields)
    {
      return CreateProxyCollection(typeof(T), primaryKeyFields);
    }

    /// <summary>
    /// Creates a generic list containing proxies.
    /// </summary>
    /// <param name="proxyType">Type of proxy.</param>
    /// <param name="primaryKeyFields">The name of the primary key field. The indexer works with KeyValuePair's. The Key is the name of the primary key field and is always string. The Value is the value in this column.</param>
    public IDataObjectProxyList CreateProxyCollection(Type proxyType, params string[] primaryKeyFields)
    {
      // The list type is DataObjectList closed over the proxy type. The cast makes each key field
      // name a separate constructor argument, and with no names the parameterless constructor is
      // used.
      Type containerType = typeof(DataObjectList<>).MakeGenericType(proxyType);
      return (IDataObjectProxyList)Activator.CreateInstance(containerType, (object[])primaryKeyFields);
    }

    /// <summary>
    /// Creates a generic list containing proxies.
    /// </summary>
    /// <typeparam name="T">Type of proxy.</typeparam>
    /// <param name="dataObjectList">List name containing the data objects.</param>
    /// <param name="primaryKeyFields">The name of the primary key field. The indexer works with KeyValuePair's. The Key is the name of the primary key field and is always string. The Value is the value in this column.</param>
    /// <returns></returns>
    public IDataObjectProxyList CreateProxyCollection<T>(IEnumerable dataObjectList, params string[] primaryKeyFields)
    {
      return CreateProxyCollection(typeof(T), dataObjectList, primaryKeyFields);
    }

    /// <summary>
    /// Creates a generic list containing proxies.
    /// </summary>
    /// <param name="proxyType">Type of proxy.</param>
    /// <param name="dataObjectList">List name containing the data objects.</param>
    /// <param name="primaryKeyFields">The name of the primary key field. The indexer works with KeyValuePair's. The Key is the name of the primary key field and is always string. The Value is the value in this column.</param>
    public IDataObjectProxyList CreateProxyCollection(Type proxyType, IEnumerable dataObjectList, params string[] primaryKeyFields)
    {
      // The list is created empty and then filled by AddRange, which wraps each data object in a
      // new proxy.
      var list = CreateProxyCollection(proxyType, primaryKeyFields);
      AddRange(list, dataObjectList);
      return list;
    }

    /// <summary>
    /// Adds a new item to the list.
    /// </summary>
    /// <param name="list">List to which the item should be added.</param>
    /// <param name="item">Item that should be added.</param>
    public static void Add(IDataObjectProxyList list, object item)
    {
      // The proxy type is read back from the list's first generic argument; for a list from
      // CreateProxyCollection, that argument is the proxy type. Each item is wrapped through the
      // proxy's one-argument constructor and added through the non-generic IList interface.
      Type fieldType = list.GetType().GetGenericArguments()[0];
      ((IList)list).Add(Activator.CreateInstance(fieldType, new object[] { item }));
    }

    /// <summary>
    /// Adds a collection of data objects as proxies to the given list.
    /// </summary>
    /// <param name="list">List to which the data objects should be added.</param>
    /// <param name="items"></param>
    public static void AddRange(IDataObjectProxyList list, IEnumerable items)
    {
      // Items are wrapped and added one at a time, in enumeration order; if one item throws, the
      // items added before it stay in the list.
      foreach (var item in items)
      {
        Add(list, item);
      }
    }

    /// <summary>
    /// Saves the assembly.
    /// </summary>
    /// <param name="fileName"></param>
    public void Save(string fileName)
    {
      // Writes the dynamic assembly, with every proxy type built so far, to the file named by
      // fileName.
      _assemblyBuilder.Save(fileName);
    }
  }

  /// <summary>
  /// Rewrites filter text into C# source that reads fields through a variable named item, and
  /// splits filters into ExpressionPart pieces. Each method is a string transformation; which text
  /// gets matched depends on the order of the passes and on the separator rules in CheckToken.
  /// </summary>
  static class ExpressionConverter
  {
    /// <summary>
    /// Information events reach listeners only where this named TraceSource is configured with
    /// listeners and a level that lets them through.
    /// </summary>
    static TraceSource _traceSource = new TraceSource("ExpressionConverter");

    public static string ConvertExpression(string expression, PropertyInfo[] infos)
    {
      // The passes run innermost first. With properties Name and Age, Name = 'abc' and Age > 3
      // becomes Name == "abc" && Age > 3 and then item.Name == "abc" && item.Age > 3; since
      // ReplaceFunctions runs last, lower(Name) first becomes lower(item.Name).
      var result = ReplaceFunctions(ReplaceFields(ReplaceSpecialChars(expression), infos));

      _traceSource.TraceInformation(String.Format("ConvertExpression: Expression: {0}", expression));
      _traceSource.TraceInformation(String.Format("ConvertExpression: Code: {0}", result));

      return result;
    }

    /// <summary>
    /// Splits a filter at each word-bounded and or or. The keyword stays at the end of the part it
    /// follows, so BuiltExpressionPart can record it as the separator. At each step, whichever of
    /// the next and and the next or comes first wins; separatorLength is 3 for and and 2 for or.
    /// For A = 1 and B = 2, the first part is the nine characters A = 1 and, and B = 2 becomes the
    /// last part. An empty string gives an empty list.
    /// </summary>
    public static List<ExpressionPart> GetFilterExpressionParts(string expression)
    {
      var expressionParts = new List<ExpressionPart>();
      int currentIndex = 0;

      int separatorLength = 3;

      var nextAndIndex = FindFunction(expression, "and", currentIndex);
      var nextOrIndex = FindFunction(expression, "or", currentIndex);

      // The or position is used when no and remains or when an or comes first; if neither exists,
      // this leaves -1 and the loop is skipped.
      if (nextAndIndex == -1 || (nextOrIndex != -1 && nextOrIndex < nextAndIndex))
      {
        nextAndIndex = nextOrIndex;
        separatorLength = 2;
      }

      while (nextAndIndex != -1)
      {
        // The length reaches to the end of the separator keyword, so each part includes it.
        var part = expression.Substring(currentIndex, nextAndIndex - currentIndex + separatorLength).Trim();
        var exprPart = BuiltExpressionPart(part);
        expressionParts.Add(exprPart);

        currentIndex = nextAndIndex + separatorLength;
        nextAndIndex = FindFunction(expression, "and", currentIndex);
        nextOrIndex = FindFunction(expression, "or", currentIndex);

        if (nextAndIndex == -1 || (nextOrIndex != -1 && nextOrIndex < nextAndIndex))
        {
          nextAndIndex = nextOrIndex;
          separatorLength = 2;
        }
        else
        {
          separatorLength = 3;
        }
      }

      // The text after the last separator is always added for a non-empty expression, even when it
      // is blank; a blank part has an empty Operator and no Field or Value.
      if (expression.Length > 0)
      {
        expressionParts.Add(BuiltExpressionPart(expression.Substring(currentIndex).Trim()));
      }

      return expressionParts;
    }

    /// <summary>
    /// Turns a raw value into a C# literal for the property's type. Strings and dates lose every
    /// quote character and are wrapped in double quotes, and dates are then put inside
    /// DateTime.Parse. Booleans are lower-cased. Anything else has commas turned into dots, plus an
    /// m suffix for decimal. For a decimal property 1,5 becomes 1.5m, and for a string property
    /// 'abc' becomes "abc".
    /// </summary>
    public static string FormatValue(PropertyDescriptor info, string value)
    {
      if (info == null)
        throw new ArgumentNullException("info");

      if (value == null)
        throw new ArgumentNullException("value");

      string result = value.Trim();

      if (info.PropertyType == typeof(string) ||
        info.PropertyType == typeof(DateTime) ||
        info.PropertyType == typeof(DateTime?))
      {
        result = result.Replace("'", "");
        result = result.Replace("\"", "");
        result = String.Format("\"{0}\"", result);

        if (info.PropertyType == typeof(DateTime) || info.PropertyType == typeof(DateTime?))
        {
          result = String.Format("DateTime.Parse({0})", result);
        }
      }
      else if (info.PropertyType == typeof(bool) || info.PropertyType == typeof(bool?))
      {
        result = result.ToLower();
      }
      else
      {
        result = result.Replace(',', '.');

        if (info.PropertyType == typeof(decimal) || info.PropertyType == typeof(decimal?))
        {
          result = String.Format("{0}m", result);
        }
      }

      return result;
    }

    static string ReplaceFunctions(string expression)
    {
      // LIKE is handled first, while the pattern is still a plain quoted string next to the like
      // keyword. The one-argument functions then append a member after the closing parenthesis:
      // lower(item.Name) becomes (item.Name).ToLower(), and isnull(x) becomes ((x)== null).
      expression = ReplaceLikes(expression);

      expression = ReplaceFunctions(expression, "lower", ".ToLower()", false, false);
      expression = ReplaceFunctions(expression, "upper", ".ToUpper()", false, false);
      expression = ReplaceFunctions(expression, "str", ".ToString()", false, false);
      expression = ReplaceFunctions(expression, "trim", ".Trim()", false, false);
      expression = ReplaceFunctions(expression, "isnull", "== null", false, true);

      // round and date instead put the C# call in front of the parentheses, so round(x) becomes
      // Math.Round(x).
      expression = ReplaceFunctions(expression, "round", "Math.Round", true, false);
      expression = ReplaceFunctions(expression, "date", "DateTime.Parse", true, false);
      expression = ReplaceFunctionsWithParams(expression, "substring", ".Substring", false);
      // A dot is not a separator for FindFunction, so names already produced, such as .Length or
      // DateTime.Parse, are not matched again by later passes like len or date.
      expression = ReplaceFunctions(expression, "len", ".Length", false, false);
      expression = ReplaceFunctions(expression, "year", ".Year", false, false);
      expression = ReplaceFunctions(expression, "month", ".Month", false, false);
      expression = ReplaceFunctions(expression, "day", ".Day", false, false);
      expression = ReplaceFunctions(expression, "hour", ".Hour", false, false);
      expression = ReplaceFunctions(expression, "minute", ".Minute", false, false);
      expression = ReplaceFunctions(expression, "second", ".Second", false, false);
      expression = ReplaceFunctions(expression, "millisecond", ".Millisecond", false, false);

      return expression;
    }

    /// <summary>
    /// Word-bounded and and or become &amp;&amp; and ||. Both = and == end up as ==, and &lt;&gt;
    /// becomes !=. Single quotes become double quotes, a % right before a closing quote is dropped,
    /// and so is every *. True, TRUE, False and FALSE after a space or = become true or false. Each
    /// backslash is doubled so it survives inside a C# string literal.
    /// </summary>
    static string ReplaceSpecialChars(string expression)
    {
      Dictionary<string, string> funcToSpecialChar = new Dictionary<string, string>();
      funcToSpecialChar.Add("and", "&&");
      funcToSpecialChar.Add("or", "||");


      int index = 0;
      foreach (var func in funcToSpecialChar.Keys)
      {
        // Each keyword is cut out and the C# operator is inserted at the same index. The search
        // resumes one character later, and since && and || contain no letters they are never
        // matched again.
        index = FindFunction(expression, func, 0);
        while (index != -1)
        {
          expression = RemoveFunction(expression, func, index);
          expression = expression.Insert(index, funcToSpecialChar[func]);

          // Search next match
          index = FindFunction(expression, func, index + 1);
        }
      }

      StringBuilder completeExpression = new StringBuilder(expression);

      // These steps form a chain. == first collapses to =, then every = doubles, which turns !=,
      // >= and <= into !==, >== and <==, and the next replacements undo those. So a >= 1 becomes a
      // >== 1 and then a >= 1 again, while a = 1 becomes a == 1.
      completeExpression.Replace("==", "=");
      completeExpression.Replace("=", "==");
      completeExpression.Replace("!==", "!=");
      completeExpression.Replace("<>", "!=");
      completeExpression.Replace(">==", ">=");
      completeExpression.Replace("<==", "<=");
      completeExpression.Replace("'", "\"");
      // A trailing LIKE wildcard is removed here; a leading one stays for ReplaceLikes, which
      // runs later and turns it into EndsWith.
      completeExpression.Replace("%\"", "\"");
      completeExpression.Replace("*", "");

      completeExpression.Replace(" True", " true");
      completeExpression.Replace(" False", " false");
      completeExpression.Replace("=True", "=true");
      completeExpression.Replace("=False", "=false");
      completeExpression.Replace(" TRUE", " true");
      completeExpression.Replace(" FALSE", " false");
      completeExpression.Replace("=TRUE", "=true");
      completeExpression.Replace("=FALSE", "=false");

      completeExpression.Replace("\\", "\\\\");

      return completeExpression.ToString();
    }

    /// <summary>
    /// Prefixes each occurrence of a property name with item.; the match ignores case, but the
    /// property's own casing is written, so NAME and name both become item.Name. A match counts
    /// only when the characters on both sides are CheckToken separators or string ends. Letters,
    /// digits, dots and quotes are not separators, so Name inside CustomerName, after a dot, or
    /// directly inside quotes is left alone.
    /// </summary>
    static string ReplaceFields(string expression, PropertyInfo[] infos)
    {
      foreach (var info in infos)
      {
        var find = info.Name.ToLower();

        bool firstTokenChecked = false;
        bool secondTokenChecked = false;

        int tmpIndex = 0;
        int index = expression.IndexOf(find, StringComparison.CurrentCultureIgnoreCase);
        while (index != -1)
        {
          #region Check first token

          if (index > 0)
          {
            char firstToken = expression.Substring(index - 1, 1).ToCharArray()[0];
            firstTokenChecked = CheckToken(firstToken);
          }
          else
            firstTokenChecked = true;

          #endregion

          // When the occurrence is not replaced, the next search starts right after it.
          tmpIndex = index + find.Length;

          if (tmpIndex < expression.Length)
          {
            char secondToken = expression.Substring(index + find.Length, 1).ToCharArray()[0];
            secondTokenChecked = CheckToken(secondToken);
          }
          else
          {
            // The end of the expression borders a field name as a separator does.
            secondTokenChecked = true;
          }

          if (firstTokenChecked)
          {
            if (secondTokenChecked)
            {
              if (index > 0)
                expression = expression.Substring(0, index) + "item." + info.Name + expression.Substring(tmpIndex, expression.Length - tmpIndex);
              else
                expression = "item." + info.Name + expression.Substring(tmpIndex, expression.Length - tmpIndex);

              // After a replacement, the next search starts past the inserted item. prefix and
              // name, so the new text is not matched again.
              tmpIndex = index + ("item." + info.Name).Length;
            }
          }

          index = expression.IndexOf(find, tmpIndex, StringComparison.CurrentCultureIgnoreCase);
        }
      }

      return expression;
    }

    /// <summary>
    /// Rewrites every word-bounded call of functionName. The name is cut out, which leaves its
    /// parenthesised argument, and FindCloseBrace gives the position just past the matching ). The
    /// replacement goes at that position when leftSide is false and where the name was when it is
    /// true. With surroundingBraces, the whole result is wrapped in one more pair of parentheses.
    /// The next search starts from the close position found before the inserts.
    /// </summary>
    static string ReplaceFunctions(string expression, string functionName, string replacement, bool leftSide, bool surroundingBraces)
    {
      int index = FindFunction(expression, functionName, 0);

      int functionBraceIndex = 0;

      while (index != -1)
      {
        expression = RemoveFunction(expression, functionName, index);

        functionBraceIndex = FindCloseBrace(expression, index);

        if (leftSide)
        {
          expression = expression.Insert(index, replacement);

          if (surroundingBraces)
          {
            expression = expression.Insert(index, "(");
            // Both branches put the ) at the old close position plus the replacement length plus
            // one for the inserted (, which is the end of the rewritten call in either case.
            expression = expression.Insert(functionBraceIndex + replacement.Length + 1, ")");
          }
        }
        else
        {
          expression = expression.Insert(functionBraceIndex, replacement);

          if (surroundingBraces)
          {
            expression = expression.Insert(index, "(");
            expression = expression.Insert(functionBraceIndex + replacement.Length + 1, ")");
          }
        }

        index = FindFunction(expression, functionName, functionBraceIndex);
      }

      return expression;
    }

    /// <summary>
    /// Rewrites calls whose first argument is the receiver. After the name is cut out, the first
    /// comma becomes .Substring( and a ) is inserted. The second FindCloseBrace never gets back to
    /// zero, because the extra ( keeps the count above it, so it returns the end of the string and
    /// the ) goes there. For substring(item.Name, 0, 3) alone, this gives (item.Name.Substring( 0,
    /// 3)). Without a comma, only the name is removed and the search restarts from the beginning.
    /// </summary>
    static string ReplaceFunctionsWithParams(string expression, string functionName, string replacement, bool leftSide)
    {
      int index = FindFunction(expression, functionName, 0);

      while (index != -1)
      {
        expression = RemoveFunction(expression, functionName, index);

        var firstComma = expression.IndexOf(',', index);

        int functionBraceIndex = 0;

        if (firstComma != -1)
        {
          functionBraceIndex = FindCloseBrace(expression, index);

          if (leftSide)
          {
            expression = expression.Insert(index, replacement);
          }
          else
          {
            expression = expression.Remove(firstComma, 1).Insert(firstComma, replacement + "(");
            functionBraceIndex = FindCloseBrace(expression, index);
            expression = expression.Insert(functionBraceIndex, ")");
          }
        }

        index = FindFunction(expression, functionName, functionBraceIndex);
      }

      return expression;
    }

    /// <summary>
    /// Turns field like "text" into a StartsWith call, or an EndsWith call when the text begins
    /// with %, both ignoring case in the current culture. The keyword needs a space on each side. A
    /// like with no quote after it throws InvalidOperationException, and one with only an opening
    /// quote is left unchanged. Within ConvertExpression, item.Name like "abc" becomes
    /// item.Name.StartsWith("abc", StringComparison.CurrentCultureIgnoreCase).
    /// </summary>
    static string ReplaceLikes(string expression)
    {
      int index = expression.IndexOf(" like ", StringComparison.CurrentCultureIgnoreCase);

      int newFirstQuote;
      int newSecondQuote;

      while (index != -1)
      {
        // A single quote anywhere after the keyword is used if one exists; only when there is none
        // is a double quote searched for.
        newFirstQuote = expression.IndexOf("'", index);
        if (newFirstQuote == -1)
          newFirstQuote = expression.IndexOf("\"", index);

        if (newFirstQuote > -1)
        {
          newSecondQuote = expression.IndexOf("'", newFirstQuote + 1);
          if (newSecondQuote == -1)
            newSecondQuote = expression.IndexOf("\"", newFirstQuote + 1);

          if (newSecondQuote > -1)
          {
            // The closing text is inserted first, after the second quote, so index and
            // newFirstQuote still point to the right places for the edits below.
            expression = expression.Insert(newSecondQuote + 1, ", StringComparison.CurrentCultureIgnoreCase)");

            string funcString = ".StartsWith(";

            if (expression[newFirstQuote + 1] == '%')
            {
              funcString = ".EndsWith(";
              expression = expression.Remove(newFirstQuote + 1, 1);
            }

            // Everything between the end of the field and the opening quote, including the like
            // keyword, is replaced by the method name and its opening parenthesis.
            expression = expression.Substring(0, index).Trim() + funcString + expression.Substring(newFirstQuote);
          }
        }
        else
        {
          throw new InvalidOperationException("The \"LIKE\"-Statement has the wrong format!");
        }

        index = expression.IndexOf(" like ", newFirstQuote, StringComparison.CurrentCultureIgnoreCase);
      }

      return expression;
    }

    /// <summary>
    /// Cuts out functionName.Length characters at startIndex without checking them; callers pass
    /// positions that FindFunction returned.
    /// </summary>
    static string RemoveFunction(string expression, string functionName, int startIndex)
    {
      return expression.Substring(0, startIndex) + expression.Substring(startIndex + functionName.Length);
    }

    /// <summary>
    /// Returns the first case-insensitive match of the word that has a separator char or the start
    /// before it and a separator or the end after it.
    /// </summary>
    static int FindFunction(string expression, string functionName, int startIndex)
    {
      // For and in A = 1 and Band = 2, the first index is accepted, and the and inside Band is
      // rejected because B is not a separator; each rejection moves the search on by one
      // character.
      int index = expression.IndexOf(functionName, startIndex, StringComparison.CurrentCultureIgnoreCase);

      if (index > -1)
      {
        // Check last and next char
        if ((index == 0 || CheckToken(expression[index - 1])) && (index + functionName.Length == expression.Length || CheckToken(expression[index + functionName.Length])))
          return index;
        else
          return FindFunction(expression, functionName, index + 1);
      }

      return -1;
    }

    static int FindOpenBrace(string expression, int startIndex)
    {
      return expression.IndexOf('(', startIndex);
    }

    /// <summary>
    /// Scans from startIndex, counting ( up and ) down, and returns the position just past the )
    /// that brings the count back to zero; for (x) at startIndex 0, that is 3. When the count never
    /// returns to zero, it returns the string's length, and it returns -1 only when startIndex is
    /// already at the end.
    /// </summary>
    static int FindCloseBrace(string expression, int startIndex)
    {
      string remainStr = expression.Substring(startIndex);
      int info = 0;
      int currBraceIdx = startIndex;

      foreach (char ch in remainStr)
      {
        currBraceIdx++;

        if (ch == '(')
          info++;
        else if (ch == ')')
        {
          info--;
          if (info == 0)
            return currBraceIdx;
        }
      }

      if (currBraceIdx == startIndex)
        return -1;
      else
        return currBraceIdx;
    }

    /// <summary>
    /// The separators are whitespace, brackets, comparison and arithmetic signs, |, &amp;, ^, %,
    /// comma and !. Letters, digits, underscore, dot and quotes are not separators.
    /// </summary>
    public static bool CheckToken(char ch)
    {
      if (ch == ' ' ||
        ch == '\n' ||
        ch == '\r' ||
        ch == '\f' ||
        ch == '\t' ||
        ch == '(' ||
        ch == ')' ||
        ch == '[' ||
        ch == ']' ||
        ch == '=' ||
        ch == '<' ||
        ch == '>' ||
        ch == '+' ||
        ch == '-' ||
        ch == '*' ||
        ch == '/' ||
        ch == '|' ||
        ch == '&' ||
        ch == '^' ||
        ch == '%' ||
        ch == ',' ||
        ch == '!')
        return true;

      return false;
    }

    /// <summary>
    /// Fills an ExpressionPart from one part made by GetFilterExpressionParts. A trailing and or or
    /// becomes the Separator, and the leftmost operator splits Field from Value. When there is a
    /// separator, the last three characters of the value are cut, which removes and, or or together
    /// with the space before it. Without an operator, Operator is empty and Field and Value stay
    /// unset.
    /// </summary>
    private static ExpressionPart BuiltExpressionPart(string expression)
    {
      var expressionPart = new ExpressionPart();

      if (expression.EndsWith("and", StringComparison.CurrentCultureIgnoreCase))
        expressionPart.Separator = "and";
      else if (expression.EndsWith("or", StringComparison.CurrentCultureIgnoreCase))
        expressionPart.Separator = "or";

      expressionPart.Operator = GetOperator(expression);

      var index = GetOperatorIndex(expression);
      if (index != -1)
      {
        expressionPart.Field = expression.Substring(0, index).Trim();

        expressionPart.Value = expression.Substring(index + expressionPart.Operator.Length, expression.Length - index - expressionPart.Operator.Length);

        if (!String.IsNullOrEmpty(expressionPart.Separator))
        {
          expressionPart.Value = expressionPart.Value.Substring(0, expressionPart.Value.Length - 3);
        }

        expressionPart.Value = expressionPart.Value.Trim();
      }

      return expressionPart;
    }

    /// <summary>
    /// Returns the leftmost position of any comparison operator or like, or -1 if there is none.
    /// FindFunction needs separators around a match, so an operator must be set off from a field
    /// name by a space or bracket: A = 1 matches, but A=1 does not, because A is not a separator.
    /// </summary>
    private static int GetOperatorIndex(string expression)
    {
      var indexes = new List<int>();

      int equalEqualIndex = FindFunction(expression, "==", 0);
      if (equalEqualIndex != -1)
        indexes.Add(equalEqualIndex);

      int equalIndex = FindFunction(expression, "=", 0);
      if (equalIndex != -1)
        indexes.Add(equalIndex);

      int lessGreaterIndex = FindFunction(expression, "<>", 0);
      if (lessGreaterIndex != -1)
        indexes.Add(lessGreaterIndex);

      int lessThanIndex = FindFunction(expression, "<", 0);
      if (lessThanIndex != -1)
        indexes.Add(lessThanIndex);

      int greaterThanIndex = FindFunction(expression, ">", 0);
      if (greaterThanIndex != -1)
        indexes.Add(greaterThanIndex);

      int notEqualIndex = FindFunction(expression, "!=", 0);
      if (notEqualIndex != -1)
        indexes.Add(notEqualIndex);

      int likeIndex = FindFunction(expression, "like", 0);
      if (likeIndex != -1)
        indexes.Add(likeIndex);

      if (indexes.Count == 0)
        return -1;
      else
        return indexes.Min();
    }

    /// <summary>
    /// Reads the operator at the position from GetOperatorIndex by looking at the next character.
    /// An = or &gt; gives two characters (==, &gt;=, &lt;=, !=, &lt;&gt;), an i gives the four
    /// letters of like, and anything else gives one character. For A &gt;= 1, the index is 2, the
    /// next character is =, and the result is &gt;=. Because the next character is always read, at
    /// least one character must follow the operator.
    /// </summary>
    private static string GetOperator(string expression)
    {
      var index = GetOperatorIndex(expression);
      if (index == -1)
        return string.Empty;

      var secondChar = expression.Substring(index + 1, 1);

      if (secondChar == "=" || secondChar == ">")
      {
        return expression.Substring(index, 2);
      }
      else if (secondChar.Equals("i", StringComparison.CurrentCultureIgnoreCase))
      {
        return expression.Substring(index, 4);
      }
      else
      {
        return expression.Substring(index, 1);
      }
    }

  }

  /// <summary>
  /// Wraps another PropertyDescriptor and forwards component type, property type, reset and
  /// serialization calls to it. DisplayName, Description, IsBrowsable and IsReadOnly come from the
  /// attributes given at construction, and reads and writes pass through only under the rules
  /// below.
  /// </summary>
  class DataPropertyDescriptor : PropertyDescriptor
  {
    PropertyDescriptor _descriptor;
    bool _isReadOnly;
    string _displayName;
    string _description;
    bool _isBrowsable;

    /// <summary>
    /// This constructor reads no attributes, so IsBrowsable is false and GetValue returns null,
    /// while IsReadOnly is false and DisplayName falls back to the base value.
    /// </summary>
    public DataPropertyDescriptor(PropertyDescriptor descr)
      : base(descr)
    {
      _descriptor = descr;
    }

    /// <summary>
    /// A later attribute of the same kind in attrs overwrites an earlier one. Without a
    /// BrowsableAttribute, the descriptor counts as not browsable, and this constructor makes every
    /// non-browsable descriptor read-only.
    /// </summary>
    public DataPropertyDescriptor(PropertyDescriptor descr, Attribute[] attrs)
      : base(descr, attrs)
    {
      _descriptor = descr;

      foreach (var attr in attrs)
      {
        if (attr is ReadOnlyAttribute)
        {
          _isReadOnly = ((ReadOnlyAttribute)attr).IsReadOnly;
        }

        if (attr is DisplayNameAttribute)
        {
          _displayName = ((DisplayNameAttribute)attr).DisplayName;
        }

        if (attr is DescriptionAttribute)
        {
          _description = ((DescriptionAttribute)attr).Description;
        }

        if (attr is BrowsableAttribute)
        {
          _isBrowsable = ((BrowsableAttribute)attr).Browsable;
        }
      }

      if (!_isBrowsable)
        _isReadOnly = true;
    }

    public int Ordinal
    {
      get;
      set;
    }

    /// <summary>
    /// An empty display name falls back to the property name, as for any property descriptor.
    /// </summary>
    public override string DisplayName
    {
      get
      {
        return String.IsNullOrEmpty(_displayName) ? base.DisplayName : _displayName;
      }
    }

    public override string Description
    {
      // Unlike DisplayName, this has no fallback and returns null when no DescriptionAttribute was
      // given.
      get
      {
        return _description;
      }
    }

    public override bool IsBrowsable
    {
      get
      {
        return _isBrowsable;
      }
    }

    public override bool CanResetValue(object component)
    {
      return _descriptor.CanResetValue(component);
    }

    public override Type ComponentType
    {
      get
      {
        return _descriptor.ComponentType;
      }
    }

    /// <summary>
    /// A non-browsable property always reads as null, without calling the wrapped descriptor.
    /// </summary>
    public override object GetValue(object component)
    {
      if (_isBrowsable)
        return _descriptor.GetValue(component);
      else
        return null;
    }

    public override bool IsReadOnly
    {
      get
      {
        return _isReadOnly;
      }
    }

    public override Type PropertyType
    {
      get
      {
        return _descriptor.PropertyType;
      }
    }

    public override void ResetValue(object component)
    {
      _descriptor.ResetValue(component);
    }

    /// <summary>
    /// A write reaches the wrapped descriptor only when the component is a DataObject, this
    /// descriptor is not read-only, and CheckRowPermission returns true; otherwise the value is
    /// dropped without an exception.
    /// </summary>
    public override void SetValue(object component, object value)
    {
      var comp = component as DataObject;
      if (comp != null && !_isReadOnly && comp.CheckRowPermission())
      {
        _descriptor.SetValue(component, value);
      }
    }

    public override bool ShouldSerializeValue(object component)
    {
      return _descriptor.ShouldSerializeValue(component);
    }
  }
}
