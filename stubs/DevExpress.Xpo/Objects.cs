// Stand-in for DevExpress XPO persistent base classes: change tracking through SetPropertyValue,
// Save/Delete/Reload through the object's session, association collections, persistent aliases.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using DevExpress.Data.Filtering;
using DevExpress.Xpo.Helpers;
using DevExpress.Xpo.Metadata;

namespace DevExpress.Xpo.Helpers
{
    public interface ISessionProvider
    {
        Session Session { get; }
    }
}

namespace DevExpress.Xpo
{
    public interface IXPObject : ISessionProvider { }

    public class ObjectChangeEventArgs : EventArgs
    {
        public ObjectChangeEventArgs(string propertyName, object oldValue, object newValue) { PropertyName = propertyName; OldValue = oldValue; NewValue = newValue; }
        public string PropertyName { get; }
        public object OldValue { get; }
        public object NewValue { get; }
    }

    public delegate void ObjectChangeEventHandler(object sender, ObjectChangeEventArgs e);

    [NonPersistent]
    public abstract partial class XPBaseObject : IXPObject, INotifyPropertyChanged
    {
        readonly Dictionary<string, XPBaseCollection> collections = new Dictionary<string, XPBaseCollection>();
        static readonly Dictionary<string, CriteriaOperator> aliases = new Dictionary<string, CriteriaOperator>();
        internal bool isNew = true, isDeleted;
        internal int? lockValue;
        int loading;

        protected XPBaseObject() : this(XpoDefault.Session) { }

        protected XPBaseObject(Session session)
        {
            Session = session ?? XpoDefault.Session;
            if (Session.IsObjectsLoading) { loading = 1; isNew = false; }
            else
            {
                Session.RegisterNewObject(this);
                AfterConstruction();
            }
        }

        /// <summary>
        /// The classInfo argument is ignored in this stub and ClassInfo always comes from
        /// GetType(), unlike XPO, which builds the object on the class info it is given.
        /// </summary>
        protected XPBaseObject(Session session, XPClassInfo classInfo) : this(session) { }

        [Browsable(false)] public Session Session { get; }
        [Browsable(false)] public XPClassInfo ClassInfo => XPClassInfo.Get(GetType());
        [Browsable(false)] public bool IsLoading => loading > 0;
        [Browsable(false)] public bool IsDeleted => isDeleted;

        public event ObjectChangeEventHandler Changed;
        public event PropertyChangedEventHandler PropertyChanged;

        internal void BeginLoading() => loading++;
        internal void EndLoading() => loading--;

        public virtual void AfterConstruction() { }
        protected virtual void OnSaving() { }
        protected virtual void OnSaved() { }
        protected virtual void OnLoaded() { }
        protected virtual void OnDeleting() { }
        protected virtual void OnDeleted() { }
        internal void DoSaving() => OnSaving();
        internal void DoSaved() => OnSaved();
        internal void DoLoaded() => OnLoaded();
        internal void DoDeleting() => OnDeleting();
        internal void DoDeleted() => OnDeleted();

        protected virtual void OnChanged(string propertyName, object oldValue, object newValue)
        {
            if (IsLoading) return;
            Session.MarkChanged(this);
            Changed?.Invoke(this, new ObjectChangeEventArgs(propertyName, oldValue, newValue));
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }

        protected void OnChanged(string propertyName) => OnChanged(propertyName, null, null);

        protected bool SetPropertyValue<T>(string propertyName, ref T propertyValueHolder, T newValue)
        {
            if (EqualityComparer<T>.Default.Equals(propertyValueHolder, newValue)) return false;
            var old = propertyValueHolder;
            propertyValueHolder = newValue;
            OnChanged(propertyName, old, newValue);
            return true;
        }

        readonly Dictionary<string, object> delayed = new Dictionary<string, object>();

        /// <summary>The value of a [Delayed] property, kept with the object.</summary>
        protected T GetDelayedPropertyValue<T>(string propertyName)
        {
            lock (delayed) return delayed.TryGetValue(propertyName, out var v) ? (T)v : default(T);
        }

        protected bool SetDelayedPropertyValue<T>(string propertyName, T newValue)
        {
            T old = GetDelayedPropertyValue<T>(propertyName);
            if (EqualityComparer<T>.Default.Equals(old, newValue)) return false;
            lock (delayed) delayed[propertyName] = newValue;
            OnChanged(propertyName, old, newValue);
            return true;
        }

        readonly Dictionary<string, object> customValues = new Dictionary<string, object>();

        internal object GetCustomValue(string name)
        {
            lock (customValues) if (customValues.TryGetValue(name, out var v)) return v;
            var t = ClassInfo.GetMember(name).MemberType;
            return t.IsValueType && Nullable.GetUnderlyingType(t) == null ? Activator.CreateInstance(t) : null;
        }

        internal void SetCustomValue(string name, object value)
        {
            var old = GetCustomValue(name);
            if (Equals(old, value)) return;
            lock (customValues) customValues[name] = value;
            OnChanged(name, old, value);
        }

        public object GetMemberValue(string propertyName) => ClassInfo.GetMember(propertyName).GetValue(this);

        public void SetMemberValue(string propertyName, object newValue) => ClassInfo.GetMember(propertyName).SetValue(this, newValue);

        /// <summary>The collection side of an association, loaded on first use.</summary>
        protected XPCollection<T> GetCollection<T>(string propertyName) where T : XPBaseObject
        {
            lock (collections)
            {
                if (!collections.TryGetValue(propertyName, out var c))
                    collections[propertyName] = c = new XPCollection<T>(Session, this, ClassInfo.GetMember(propertyName));
                return (XPCollection<T>)c;
            }
        }

        internal IEnumerable<XPBaseCollection> LoadedCollections { get { lock (collections) return new List<XPBaseCollection>(collections.Values); } }
        internal void ForgetCollections() { lock (collections) collections.Clear(); }

        /// <summary>Evaluates the PersistentAlias expression of a property against this object.</summary>
        protected object EvaluateAlias([CallerMemberName] string propertyName = null)
        {
            var member = ClassInfo.GetMember(propertyName);
            CriteriaOperator expr;
            lock (aliases)
            {
                string key = GetType().FullName + "." + propertyName;
                if (!aliases.TryGetValue(key, out expr)) aliases[key] = expr = CriteriaOperator.Parse(member.AliasExpression);
            }
            return Session.Evaluate(this, expr);
        }

        public void Save() => Session.Save(this);
        public void Delete() => Session.Delete(this);
        public void Reload() => Session.Reload(this);
    }

    [NonPersistent]
    public abstract class XPCustomObject : XPBaseObject
    {
        protected XPCustomObject() { }
        protected XPCustomObject(Session session) : base(session) { }
        protected XPCustomObject(Session session, XPClassInfo classInfo) : base(session, classInfo) { }
    }

    [NonPersistent]
    public abstract class XPObject : XPCustomObject
    {
        int oid = -1;
        protected XPObject() { }
        protected XPObject(Session session) : base(session) { }
        protected XPObject(Session session, XPClassInfo classInfo) : base(session, classInfo) { }

        public int Oid
        {
            get => oid;
            set => SetPropertyValue("Oid", ref oid, value);
        }
    }

    [NonPersistent]
    public abstract class XPLiteObject : XPBaseObject
    {
        protected XPLiteObject() { }
        protected XPLiteObject(Session session) : base(session) { }
        protected XPLiteObject(Session session, XPClassInfo classInfo) : base(session, classInfo) { }
    }

    /// <summary>A row of XPObjectType: the number under which a persistent class is stored.</summary>
    public class XPObjectType
    {
        /// <summary>
        /// In XPO, XPObjectType derives from XPBaseObject and is a persistent object of its
        /// session; in this stub it is a plain read-only holder that GetObjectType fills from the
        /// store's type id.
        /// </summary>
        public XPObjectType(int oid, string typeName, string assemblyName) { Oid = oid; TypeName = typeName; AssemblyName = assemblyName; }
        public int Oid { get; }
        public string TypeName { get; }
        public string AssemblyName { get; }
    }
}
