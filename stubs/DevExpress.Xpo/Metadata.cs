// Stand-in for DevExpress XPO metadata: which classes and members are persistent, their tables
// and columns, worked out from the classes and their attributes.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using DevExpress.Data.Filtering;

namespace DevExpress.Xpo.Metadata
{
    public abstract class ValueConverter
    {
        public abstract Type StorageType { get; }
        public abstract object ConvertToStorageType(object value);
        public abstract object ConvertFromStorageType(object value);
    }

    /// <summary>Stores an Image as PNG bytes.</summary>
    public class ImageValueConverter : ValueConverter
    {
        public override Type StorageType => typeof(byte[]);
        public override object ConvertToStorageType(object value)
        {
            if (value == null) return null;
            using (var ms = new System.IO.MemoryStream())
            {
                ((System.Drawing.Image)value).Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                return ms.ToArray();
            }
        }
        public override object ConvertFromStorageType(object value) =>
            value is byte[] b && b.Length > 0 ? System.Drawing.Image.FromStream(new System.IO.MemoryStream(b)) : null;
    }

    public class XPMemberInfo
    {
        readonly PropertyInfo property;
        readonly FieldInfo field;

        internal XPMemberInfo(XPClassInfo owner, MemberInfo member)
        {
            Owner = owner;
            property = member as PropertyInfo;
            field = member as FieldInfo;
            Name = member.Name;
            MemberType = property?.PropertyType ?? field.FieldType;
            var persistent = member.GetCustomAttribute<PersistentAttribute>();
            MappingField = persistent?.MapTo ?? (Name == "Oid" && member.DeclaringType == typeof(XPObject) ? "OID" : Name);
            Association = member.GetCustomAttribute<AssociationAttribute>();
            AliasExpression = member.GetCustomAttribute<PersistentAliasAttribute>()?.AliasExpression;
            var key = member.GetCustomAttribute<KeyAttribute>();
            IsKey = key != null || (Name == "Oid" && member.DeclaringType == typeof(XPObject));
            IsAutoGenerate = IsKey && (key == null || key.AutoGenerate);
            var conv = member.GetCustomAttribute<ValueConverterAttribute>();
            if (conv != null) Converter = (ValueConverter)Activator.CreateInstance(conv.ConverterType);
            IsCollection = typeof(XPBaseCollection).IsAssignableFrom(MemberType);
            bool writable = field != null || property.CanWrite;
            IsPersistent = !IsCollection && AliasExpression == null && member.GetCustomAttribute<NonPersistentAttribute>() == null
                && (persistent != null || (writable && property != null && property.GetSetMethod() != null))
                && (Converter != null || IsStorable(MemberType) || IsReferenceType);
        }

        readonly List<Attribute> addedAttributes = new List<Attribute>();

        /// <summary>A member made at run time (XPClassInfo.CreateMember): a column of the class's table, its value kept with the object.</summary>
        internal XPMemberInfo(XPClassInfo owner, string name, Type type, Attribute[] attributes)
        {
            Owner = owner;
            Name = MappingField = name;
            MemberType = type;
            IsCustom = true;
            addedAttributes.AddRange(attributes ?? new Attribute[0]);
            IsPersistent = IsStorable(type) && !addedAttributes.OfType<NonPersistentAttribute>().Any();
        }

        public bool IsCustom { get; }
        public string Name { get; }
        public Type MemberType { get; }

        public void AddAttribute(Attribute attribute) { lock (addedAttributes) addedAttributes.Add(attribute); }

        public void RemoveAttribute(Type attributeType) { lock (addedAttributes) addedAttributes.RemoveAll(a => attributeType.IsInstanceOfType(a)); }

        public Attribute FindAttributeInfo(Type attributeType)
        {
            lock (addedAttributes)
            {
                var added = addedAttributes.LastOrDefault(a => attributeType.IsInstanceOfType(a));
                if (added != null || IsCustom) return added;
            }
            return (Attribute)((MemberInfo)property ?? field).GetCustomAttributes(attributeType, true).FirstOrDefault();
        }

        public bool HasAttribute(Type attributeType) => FindAttributeInfo(attributeType) != null;

        /// <summary>The caption: the one set last, else the DisplayName attribute's, else the name.</summary>
        public string DisplayName
        {
            get => ((System.ComponentModel.DisplayNameAttribute)FindAttributeInfo(typeof(System.ComponentModel.DisplayNameAttribute)))?.DisplayName ?? Name;
            set => AddAttribute(new DisplayNameAttribute(value));
        }

        /// <summary>The type of the column's values: the converter's, else the member's own.</summary>
        public Type StorageType => Converter?.StorageType ?? MemberType;

        /// <summary>True when the member has a column in the store.</summary>
        public bool IsDbVisible => IsPersistent;

        /// <summary>A string column's size: the Size attribute's (SizeAttribute.Unlimited is -1), else 100; 0 for other columns.</summary>
        public int MappingFieldSize => StorageType != typeof(string) ? 0
            : ((SizeAttribute)FindAttributeInfo(typeof(SizeAttribute)))?.Size ?? SizeAttribute.DefaultStringMappingFieldSize;

        public string MappingField { get; }
        public XPClassInfo Owner { get; }
        public bool IsPersistent { get; }
        public bool IsKey { get; }
        public bool IsAutoGenerate { get; }
        public bool IsCollection { get; }
        public bool IsAliased => AliasExpression != null;
        public bool IsAssociation => Association != null;
        public bool IsReadOnly => field == null && !property.CanWrite;
        public string AliasExpression { get; }
        internal AssociationAttribute Association { get; }
        internal ValueConverter Converter { get; }
        public bool IsReferenceType => typeof(XPBaseObject).IsAssignableFrom(MemberType);
        public XPClassInfo ReferenceType => IsReferenceType ? XPClassInfo.Get(MemberType) : null;

        /// <summary>The element type of an association collection.</summary>
        public XPClassInfo CollectionElementType
        {
            get
            {
                var t = Association?.ElementType ?? (MemberType.IsGenericType ? MemberType.GetGenericArguments()[0] : null);
                return t == null ? null : XPClassInfo.Get(t);
            }
        }

        /// <summary>The member on the other side of an association: a collection (many-to-many) or a reference (one-to-many).</summary>
        public XPMemberInfo GetAssociatedMember()
        {
            var other = IsCollection ? CollectionElementType : ReferenceType;
            return other?.Members.FirstOrDefault(m => m != this && m.Association?.Name == Association?.Name);
        }

        public bool IsManyToMany => IsCollection && GetAssociatedMember()?.IsCollection == true;

        internal static bool IsStorable(Type t)
        {
            t = Nullable.GetUnderlyingType(t) ?? t;
            return t.IsPrimitive || t.IsEnum || t == typeof(string) || t == typeof(DateTime) || t == typeof(TimeSpan)
                || t == typeof(Guid) || t == typeof(decimal) || t == typeof(byte[]);
        }

        public object GetValue(object theObject)
        {
            if (IsCustom) return ((XPBaseObject)theObject).GetCustomValue(Name);
            return property != null ? property.GetValue(theObject) : field.GetValue(theObject);
        }

        public void SetValue(object theObject, object theValue)
        {
            if (IsCustom) ((XPBaseObject)theObject).SetCustomValue(Name, theValue);
            else if (property != null) property.SetValue(theObject, theValue);
            else field.SetValue(theObject, theValue);
        }

        public override string ToString() => Name;
    }

    public class XPClassInfo
    {
        static readonly Dictionary<Type, XPClassInfo> cache = new Dictionary<Type, XPClassInfo>();
        readonly List<XPMemberInfo> customMembers = new List<XPMemberInfo>();
        readonly Dictionary<string, XPMemberInfo> ownMembers = new Dictionary<string, XPMemberInfo>();
        int membersVersion = -1;

        /// <summary>Counts the members made at run time, so member lists and store schemas are worked out again.</summary>
        internal static int MetadataVersion;
        static readonly Type[] baseTypes = { typeof(XPBaseObject), typeof(XPCustomObject), typeof(XPObject), typeof(XPLiteObject) };
        List<XPMemberInfo> members;

        XPClassInfo(Type type)
        {
            ClassType = type;
            IsPersistent = typeof(XPBaseObject).IsAssignableFrom(type) && !baseTypes.Contains(type)
                && type.GetCustomAttribute<NonPersistentAttribute>(false) == null;
            TableName = type.GetCustomAttribute<PersistentAttribute>(false)?.MapTo ?? type.Name;
        }

        public static XPClassInfo Get(Type type)
        {
            lock (cache)
            {
                if (!cache.TryGetValue(type, out var ci)) cache[type] = ci = new XPClassInfo(type);
                return ci;
            }
        }

        public Type ClassType { get; }
        public string FullName => ClassType.FullName;
        public string TableName { get; }
        public bool IsPersistent { get; }

        /// <summary>The nearest persistent ancestor, whose table this class's table joins on the key.</summary>
        public XPClassInfo BaseClass
        {
            get
            {
                for (var t = ClassType.BaseType; t != null && t != typeof(object); t = t.BaseType)
                {
                    var ci = Get(t);
                    if (ci.IsPersistent) return ci;
                }
                return null;
            }
        }

        public XPClassInfo Root => BaseClass?.Root ?? this;
        public XPDictionary Dictionary => XPDictionary.Default;
        public bool IsLite => !typeof(XPCustomObject).IsAssignableFrom(ClassType);
        public bool HasObjectType => !IsLite;
        public bool DeferredDeletion => !IsLite && (ClassType.GetCustomAttribute<DeferredDeletionAttribute>(true)?.Enabled ?? true);
        public bool OptimisticLocking => !IsLite && (ClassType.GetCustomAttribute<OptimisticLockingAttribute>(true)?.Enabled ?? true);

        /// <summary>The tables from the root down to this class.</summary>
        public IEnumerable<XPClassInfo> Chain => (BaseClass?.Chain ?? Enumerable.Empty<XPClassInfo>()).Concat(IsPersistent ? new[] { this } : new XPClassInfo[0]);

        /// <summary>All members of the class, its ancestors included.</summary>
        public IList<XPMemberInfo> Members
        {
            get
            {
                if (members != null && membersVersion == MetadataVersion) return members;
                membersVersion = MetadataVersion;
                var list = new List<XPMemberInfo>();
                var seen = new HashSet<string>();
                const BindingFlags flags = BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly;
                // A member keeps its object when the list is worked out again, so captions and attributes set at run time stay.
                XPMemberInfo Own(MemberInfo m) { lock (ownMembers) return ownMembers.TryGetValue(m.Name, out var x) ? x : ownMembers[m.Name] = new XPMemberInfo(this, m); }
                foreach (var p in ClassType.GetProperties(flags))
                    if (p.GetIndexParameters().Length == 0 && p.GetGetMethod() != null && seen.Add(p.Name)) list.Add(Own(p));
                // Only fields marked Persistent become members here, so a public field without
                // that attribute gets no column; XPO also persists public fields that are not
                // marked.
                foreach (var f in ClassType.GetFields(flags))
                    if (f.GetCustomAttribute<PersistentAttribute>() != null && seen.Add(f.Name)) list.Add(Own(f));
                lock (customMembers) list.AddRange(customMembers.Where(m => seen.Add(m.Name)));
                var b = ClassType.BaseType;
                if (b != null && b != typeof(object)) list.AddRange(Get(b).Members.Where(m => seen.Add(m.Name)));
                return members = list;
            }
        }

        public IEnumerable<XPMemberInfo> PersistentProperties => Members.Where(m => m.IsPersistent);

        public XPMemberInfo KeyProperty => Members.FirstOrDefault(m => m.IsKey && m.IsPersistent);

        /// <summary>The persistent members kept in this class's own table (those of non-persistent ancestors in between included).</summary>
        public IEnumerable<XPMemberInfo> TableMembers
        {
            get
            {
                var baseMembers = new HashSet<string>((BaseClass?.PersistentProperties ?? Enumerable.Empty<XPMemberInfo>()).Select(m => m.Name));
                return PersistentProperties.Where(m => !m.IsKey && !baseMembers.Contains(m.Name));
            }
        }

        /// <summary>Adds a member at run time (as the index does for the user-defined Outlook fields).</summary>
        public XPMemberInfo CreateMember(string propertyName, Type propertyType, params Attribute[] attributes)
        {
            var member = new XPMemberInfo(this, propertyName, propertyType, attributes);
            lock (customMembers) customMembers.Add(member);
            System.Threading.Interlocked.Increment(ref MetadataVersion);
            return member;
        }

        public XPMemberInfo FindMember(string memberName) => Members.FirstOrDefault(m => m.Name == memberName);

        public XPMemberInfo GetMember(string memberName) => FindMember(memberName) ?? throw new Exceptions.PropertyMissingException(FullName, memberName);

        public object CreateObject(Session session) => Activator.CreateInstance(ClassType, session);

        /// <summary>The number of attributes the class carries (its ancestors' included).</summary>
        public int AttributeCount => ClassType.GetCustomAttributes(true).Length;

        public bool IsAssignableTo(XPClassInfo other) => other.ClassType.IsAssignableFrom(ClassType);

        internal IEnumerable<XPClassInfo> PersistentSubclasses => PersistentClasses.PersistentTypes.Where(t => t.ClassType.IsSubclassOf(ClassType));

        public override string ToString() => FullName;
    }

    /// <summary>The classes known to the metadata.</summary>
    public class XPDictionary
    {
        internal static readonly XPDictionary Default = new XPDictionary();
        public XPClassInfo GetClassInfo(Type classType) => XPClassInfo.Get(classType);
        public XPClassInfo QueryClassInfo(Type classType) => XPClassInfo.Get(classType);
    }

    /// <summary>Finds the persistent classes in the loaded assemblies.</summary>
    static class PersistentClasses
    {
        static List<XPClassInfo> known;
        static int knownAssemblies;

        /// <summary>Read again only when the program has loaded more assemblies since the last look.</summary>
        public static IEnumerable<XPClassInfo> PersistentTypes
        {
            get
            {
                var assemblies = AppDomain.CurrentDomain.GetAssemblies();
                lock (typeof(XPDictionary))
                {
                    if (known != null && knownAssemblies == assemblies.Length) return known;
                    knownAssemblies = assemblies.Length;
                    return known = Scan(assemblies);
                }
            }
        }

        static List<XPClassInfo> Scan(System.Reflection.Assembly[] assemblies)
        {
            {
                var result = new List<XPClassInfo>();
                foreach (var asm in assemblies)
                {
                    if (asm.IsDynamic || !asm.GetReferencedAssemblies().Any(a => a.Name == "DevExpress.Xpo")) continue;
                    Type[] types;
                    try { types = asm.GetTypes(); }
                    catch (ReflectionTypeLoadException e) { types = e.Types.Where(t => t != null).ToArray(); }
                    result.AddRange(types.Where(t => typeof(XPBaseObject).IsAssignableFrom(t) && !t.IsGenericTypeDefinition).Select(XPClassInfo.Get).Where(c => c.IsPersistent));
                }
                return result;
            }
        }

        public static XPClassInfo FindByName(string name) =>
            PersistentTypes.FirstOrDefault(c => c.FullName == name) ?? PersistentTypes.FirstOrDefault(c => c.ClassType.Name == name);
    }
}

namespace DevExpress.Xpo.Exceptions
{
    public class PropertyMissingException : Exception
    {
        public PropertyMissingException(string objectType, string propertyName) : base("Property '" + propertyName + "' not found in " + objectType) { }
    }
}
