// Stand-in for Entity Framework 6 (System.Data.Entity): how an entity class maps to its table,
// by [Table]/[Key]/[Column]/[NotMapped]/[ForeignKey]/[DatabaseGenerated] and EF's naming conventions;
// the proxies that load Overridable navigations when they are read (lazy loading).
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Linq;
using System.Reflection;
using System.Reflection.Emit;
using System.Runtime.CompilerServices;

namespace System.Data.Entity.Infrastructure
{
    internal sealed class ColumnMap
    {
        public PropertyInfo Property;
        public string Column;
        public object Get(object e) => Property.GetValue(e, null);
        public void Set(object e, object v) => Property.SetValue(e, EntityMap.ConvertTo(v, Property.PropertyType), null);
    }

    internal sealed class NavMap
    {
        public PropertyInfo Property;
        public Type Target;
        public bool IsCollection;
        // Reference: FK column(s) on the declaring entity pointing at Target's key.
        // Collection: FK column on Target pointing at the declaring entity's key.
        public ColumnMap Fk;
    }

    internal sealed class EntityMap
    {
        static readonly Dictionary<Type, EntityMap> cache = new Dictionary<Type, EntityMap>();
        public Type Type;
        public string Table;
        public ColumnMap Key;
        public List<ColumnMap> Columns = new List<ColumnMap>();
        public List<NavMap> Navs;
        Dictionary<string, ColumnMap> byColumn;

        public static bool IsScalar(Type t)
        {
            t = Nullable.GetUnderlyingType(t) ?? t;
            return t.IsPrimitive || t.IsEnum || t == typeof(string) || t == typeof(decimal) || t == typeof(DateTime)
                || t == typeof(DateTimeOffset) || t == typeof(TimeSpan) || t == typeof(Guid) || t == typeof(byte[]);
        }

        static IEnumerable<PropertyInfo> Props(Type t) =>
            t.GetProperties(BindingFlags.Public | BindingFlags.Instance)
             .GroupBy(p => p.Name, StringComparer.OrdinalIgnoreCase)
             .Select(g => g.OrderByDescending(p => Depth(p.DeclaringType)).First());

        static int Depth(Type t) { int d = 0; while (t != null) { d++; t = t.BaseType; } return d; }

        // navigation targets: the mapped classes, which all carry [Table]
        public static bool IsEntityType(Type t) =>
            t.IsClass && t != typeof(string) && !IsScalar(t) && !t.IsArray && t.IsDefined(typeof(TableAttribute), true) && FindKey(t) != null;

        static PropertyInfo FindKey(Type t)
        {
            var props = Props(t).Where(p => p.GetIndexParameters().Length == 0).ToList();
            // Only the first matching property becomes the key, so an entity with several [Key]
            // properties gets a single-column key here, while EF6 builds a composite key from all
            // of them, ordered by [Column(Order)].
            return props.FirstOrDefault(p => p.IsDefined(typeof(KeyAttribute), true))
                ?? props.FirstOrDefault(p => IsScalar(p.PropertyType) && string.Equals(p.Name, "Id", StringComparison.OrdinalIgnoreCase))
                ?? props.FirstOrDefault(p => IsScalar(p.PropertyType) && string.Equals(p.Name, t.Name + "Id", StringComparison.OrdinalIgnoreCase));
        }

        public static EntityMap Of(Type t)
        {
            if (t.Namespace == Proxies.Namespace) t = t.BaseType;
            lock (cache)
            {
                if (cache.TryGetValue(t, out var m)) return m;
                m = new EntityMap { Type = t };
                var ta = t.GetCustomAttribute<TableAttribute>(true);
                // With no [Table], EF6 by convention pluralises the class name (Product gives
                // Products) and keeps the name's case; here the bare class name is used, and a
                // [Table] name is lower-cased as well.
                m.Table = (ta != null ? ta.Name : t.Name).ToLowerInvariant(); // the schema keeps table names in lower case
                foreach (var p in Props(t))
                {
                    // A property whose setter is not public is skipped here, while EF6 maps
                    // properties that have a public getter and any setter, private ones included.
                    if (p.GetIndexParameters().Length != 0 || !p.CanRead || !p.CanWrite || p.GetSetMethod() == null) continue;
                    // A property of a complex type (a class that is not an entity) gets no column
                    // here, while EF6 maps a complex type's scalar properties to columns of the
                    // owning table.
                    if (p.IsDefined(typeof(NotMappedAttribute), true) || !IsScalar(p.PropertyType)) continue;
                    var ca = p.GetCustomAttribute<ColumnAttribute>(true);
                    m.Columns.Add(new ColumnMap { Property = p, Column = ca?.Name ?? p.Name });
                }
                m.byColumn = new Dictionary<string, ColumnMap>(StringComparer.OrdinalIgnoreCase);
                foreach (var c in m.Columns) if (!m.byColumn.ContainsKey(c.Column)) m.byColumn[c.Column] = c;
                var key = FindKey(t);
                if (key == null) throw new InvalidOperationException("EntityType '" + t.Name + "' has no key defined.");
                m.Key = m.Columns.First(c => c.Property.Name == key.Name);
                cache[t] = m;
                return m;
            }
        }

        public ColumnMap ColumnOf(string column) => byColumn.TryGetValue(column, out var c) ? c : null;
        public ColumnMap PropertyColumn(string prop) =>
            Columns.FirstOrDefault(c => string.Equals(c.Property.Name, prop, StringComparison.OrdinalIgnoreCase));

        public List<NavMap> Navigations
        {
            get
            {
                if (Navs != null) return Navs;
                var list = new List<NavMap>();
                foreach (var p in Props(Type))
                {
                    if (p.GetIndexParameters().Length != 0 || p.IsDefined(typeof(NotMappedAttribute), true) || IsScalar(p.PropertyType)) continue;
                    var el = ElementType(p.PropertyType);
                    if (el != null && IsEntityType(el))
                    {
                        var tm = Of(el);
                        var fkName = p.GetCustomAttribute<ForeignKeyAttribute>(true)?.Name;
                        if (fkName == null)
                        {
                            var back = Props(el).FirstOrDefault(q => q.PropertyType == Type && q.IsDefined(typeof(ForeignKeyAttribute), true));
                            fkName = back?.GetCustomAttribute<ForeignKeyAttribute>(true)?.Name ?? Type.Name + Key.Property.Name;
                        }
                        list.Add(new NavMap { Property = p, Target = el, IsCollection = true, Fk = tm.PropertyColumn(fkName) ?? tm.PropertyColumn(Key.Property.Name) });
                    }
                    else if (p.CanWrite && IsEntityType(p.PropertyType))
                    {
                        var tm = Of(p.PropertyType);
                        var fkName = p.GetCustomAttribute<ForeignKeyAttribute>(true)?.Name
                            ?? Columns.FirstOrDefault(c => c.Property.GetCustomAttribute<ForeignKeyAttribute>(true)?.Name == p.Name)?.Property.Name;
                        var fk = fkName != null ? PropertyColumn(fkName)
                            : PropertyColumn(p.Name + tm.Key.Property.Name) ?? PropertyColumn(p.Name + "Id") ?? PropertyColumn(tm.Key.Property.Name);
                        list.Add(new NavMap { Property = p, Target = p.PropertyType, Fk = fk });
                    }
                }
                Navs = list;
                return list;
            }
        }

        public static Type ElementType(Type t)
        {
            if (t == typeof(string) || !typeof(Collections.IEnumerable).IsAssignableFrom(t)) return null;
            var ie = t.IsGenericType && t.GetGenericTypeDefinition() == typeof(IEnumerable<>) ? t
                : t.GetInterfaces().FirstOrDefault(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>));
            return ie?.GetGenericArguments()[0];
        }

        public static object ConvertTo(object v, Type t)
        {
            if (v == null || v is DBNull)
                return t.IsValueType && Nullable.GetUnderlyingType(t) == null ? Activator.CreateInstance(t) : null;
            var u = Nullable.GetUnderlyingType(t) ?? t;
            if (u.IsInstanceOfType(v)) return v;
            if (u.IsEnum) return Enum.ToObject(u, Convert.ToInt64(v));
            if (u == typeof(bool) && v is string s) return s != "" && s != "0" && !s.Equals("false", StringComparison.OrdinalIgnoreCase);
            if (u == typeof(TimeSpan) && v is DateTime dt) return dt.TimeOfDay;
            if (u == typeof(string)) return v is DateTime d2 ? d2.ToString("yyyy-MM-dd HH:mm:ss") : Convert.ToString(v, Globalization.CultureInfo.InvariantCulture);
            if (u == typeof(Guid)) return Guid.Parse(v.ToString());
            if (v is string s2 && u != typeof(DateTime)) { if (s2.Trim() == "") return Activator.CreateInstance(u); return Convert.ChangeType(s2, u, Globalization.CultureInfo.InvariantCulture); }
            return Convert.ChangeType(v, u, Globalization.CultureInfo.InvariantCulture);
        }

        // Keys compare as MySQL does: numbers by value, text without regard to case.
        public static string KeyString(object k)
        {
            if (k == null || k is DBNull) return null;
            if (k is string s) return "s:" + s.TrimEnd().ToUpperInvariant();
            if (k is bool b) return "n:" + (b ? 1 : 0);
            if (k is IConvertible && !(k is DateTime)) return "n:" + Convert.ToDecimal(k).ToString(Globalization.CultureInfo.InvariantCulture);
            return "o:" + k;
        }

        public static bool IsDefaultKey(object k) =>
            k == null || (k is string s && s.Length == 0) || (k is IConvertible && !(k is string) && !(k is DateTime) && Convert.ToDecimal(k) == 0);
    }

    // Lazy loading as EF6's proxies do it: an entity whose class has Overridable navigations is
    // materialised as a subclass whose navigation getters load the navigation on its first read.
    internal static class Proxies
    {
        public const string Namespace = "System.Data.Entity.DynamicProxies";
        static readonly ModuleBuilder module = AssemblyBuilder.DefineDynamicAssembly(new AssemblyName(Namespace), AssemblyBuilderAccess.Run).DefineDynamicModule(Namespace);
        static readonly Dictionary<Type, Type> types = new Dictionary<Type, Type>();
        static readonly ConditionalWeakTable<object, Lazy> lazy = new ConditionalWeakTable<object, Lazy>();
        [ThreadStatic] public static int Off; // the stand-in's own reads of navigations (SaveChanges) load nothing

        sealed class Lazy { public DbContext Ctx; public readonly HashSet<string> Done = new HashSet<string>(); }

        public static object Create(Type t, DbContext ctx)
        {
            var e = Activator.CreateInstance(For(t));
            if (e.GetType() != t) lazy.Add(e, new Lazy { Ctx = ctx });
            return e;
        }

        // a navigation filled by a query loads no more when read
        public static void Loaded(object e, string nav) { if (lazy.TryGetValue(e, out var l)) l.Done.Add(nav); }

        static Type For(Type t)
        {
            lock (types)
            {
                if (types.TryGetValue(t, out var p)) return p;
                p = t;
                // Only a public parameterless constructor qualifies here, while EF6 also builds
                // proxies for classes whose parameterless constructor is protected.
                var navs = t.IsSealed || !t.IsVisible || t.GetConstructor(Type.EmptyTypes) == null ? new List<NavMap>()
                    : EntityMap.Of(t).Navigations.Where(n => n.Property.GetGetMethod() is MethodInfo g && g.IsVirtual && !g.IsFinal).ToList();
                // Only navigation getters are overridden, so these proxies do lazy loading alone,
                // while EF6 also makes change-tracking proxies that override setters when every
                // mapped property is virtual.
                if (navs.Count > 0)
                {
                    var tb = module.DefineType(Namespace + "." + t.Name + "_" + types.Count, TypeAttributes.Public | TypeAttributes.Sealed, t);
                    tb.DefineDefaultConstructor(MethodAttributes.Public);
                    var hook = tb.DefineField("Touch", typeof(Action<object, string>), FieldAttributes.Public | FieldAttributes.Static);
                    foreach (var n in navs)
                    {
                        // get_X() { Touch(this, "X"); return base.get_X(); }
                        var g = n.Property.GetGetMethod();
                        var m = tb.DefineMethod(g.Name, MethodAttributes.Public | MethodAttributes.Virtual | MethodAttributes.HideBySig, g.ReturnType, Type.EmptyTypes);
                        var il = m.GetILGenerator();
                        il.Emit(OpCodes.Ldsfld, hook); il.Emit(OpCodes.Ldarg_0); il.Emit(OpCodes.Ldstr, n.Property.Name);
                        il.Emit(OpCodes.Callvirt, typeof(Action<object, string>).GetMethod("Invoke"));
                        il.Emit(OpCodes.Ldarg_0); il.Emit(OpCodes.Call, g); il.Emit(OpCodes.Ret);
                        tb.DefineMethodOverride(m, g);
                    }
                    p = tb.CreateType();
                    p.GetField("Touch").SetValue(null, new Action<object, string>(Touch));
                }
                types[t] = p;
                return p;
            }
        }

        static void Touch(object e, string name)
        {
            if (Off > 0 || !lazy.TryGetValue(e, out var l) || !l.Done.Add(name)) return;
            Off++;
            try
            {
                var map = EntityMap.Of(e.GetType());
                var nav = map.Navigations.First(n => n.Property.Name == name);
                if (nav.IsCollection || nav.Property.GetValue(e, null) == null)
                    l.Ctx.LoadNavigation(nav, map, new List<object> { e }, l.Ctx.Find(e) != null);
            }
            finally { Off--; }
        }
    }
}
