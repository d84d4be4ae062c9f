// Stand-in for Entity Framework 6 (System.Data.Entity.DbContext, Database, DbContextConfiguration,
// EntityState, DbEntityEntry): a context over MySqlConnector that tracks the entities it loads or
// adds and writes their changes back in SaveChanges.
using System.Collections.Generic;
using System.Configuration;
using System.Data.Common;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Linq.Expressions;
using System.Reflection;
using MySqlConnector;

namespace System.Data.Entity
{
    public enum EntityState { Detached = 1, Unchanged = 2, Added = 4, Deleted = 8, Modified = 16 }

    public interface IDatabaseInitializer<in TContext> where TContext : DbContext
    {
        void InitializeDatabase(TContext context);
    }

    internal sealed class Tracked
    {
        public object Entity;
        public EntityMap Map;
        public EntityState State;
        public Dictionary<string, object> Original;
        public void Snapshot()
        {
            Original = new Dictionary<string, object>();
            foreach (var c in Map.Columns) Original[c.Property.Name] = c.Get(Entity);
        }
        public string Key => Map.Type.FullName + "|" + EntityMap.KeyString(Map.Key.Get(Entity));
    }

    public class DbContext : IDisposable
    {
        internal readonly string ConnectionString;
        internal readonly List<Tracked> Entries = new List<Tracked>();
        readonly Dictionary<object, Tracked> byEntity = new Dictionary<object, Tracked>(new SameObject());
        internal readonly Dictionary<string, Tracked> ByKey = new Dictionary<string, Tracked>();

        /// <summary>
        /// A name not found in the config file is used here as the connection string itself,
        /// whereas EF6 treats a string without '=' as a database name and builds a connection by
        /// convention.
        /// </summary>
        protected DbContext(string nameOrConnectionString)
        {
            ConnectionStringSettings cs;
            if (nameOrConnectionString.StartsWith("name=", StringComparison.OrdinalIgnoreCase))
            {
                var name = nameOrConnectionString.Substring(5).Trim();
                cs = ConfigurationManager.ConnectionStrings[name];
                if (cs == null) throw new InvalidOperationException("No connection string named '" + name + "' could be found in the application config file.");
                ConnectionString = cs.ConnectionString;
            }
            else ConnectionString = (cs = ConfigurationManager.ConnectionStrings[nameOrConnectionString]) != null ? cs.ConnectionString : nameOrConnectionString;
            Database = new Database(this);
            Configuration = new DbContextConfiguration();
            foreach (var p in GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance))
            {
                var t = p.PropertyType;
                if (t.IsGenericType && t.GetGenericTypeDefinition() == typeof(DbSet<>) && p.CanWrite)
                    p.SetValue(this, Activator.CreateInstance(t, BindingFlags.NonPublic | BindingFlags.Instance, null, new object[] { this }, null), null);
            }
        }

        public Database Database { get; }
        public DbContextConfiguration Configuration { get; }

        /// <summary>
        /// Each call builds a new DbSet, where EF6 returns the same set instance for a type on
        /// every call to the same context.
        /// </summary>
        public DbSet<TEntity> Set<TEntity>() where TEntity : class => new DbSet<TEntity>(this);

        public DbEntityEntry<TEntity> Entry<TEntity>(TEntity entity) where TEntity : class => new DbEntityEntry<TEntity>(this, entity);

        internal MySqlConnection Open()
        {
            var c = new MySqlConnection(ConnectionString);
            c.Open();
            return c;
        }

        internal Tracked Find(object entity) => entity != null && byEntity.TryGetValue(entity, out var t) ? t : null;

        internal Tracked Track(object entity, EntityState state)
        {
            var t = Find(entity);
            if (t == null)
            {
                t = new Tracked { Entity = entity, Map = EntityMap.Of(entity.GetType()), State = state };
                Entries.Add(t);
                byEntity[entity] = t;
            }
            t.State = state;
            if (state == EntityState.Unchanged) { t.Snapshot(); ByKey[t.Key] = t; }
            return t;
        }

        internal void Detach(Tracked t)
        {
            Entries.Remove(t);
            byEntity.Remove(t.Entity);
            if (ByKey.TryGetValue(t.Key, out var k) && k == t) ByKey.Remove(t.Key);
        }

        // Turns a data row into an entity; a row already tracked gives back the tracked instance.
        internal object Materialize(EntityMap map, DbDataReader r, bool track)
        {
            if (track)
            {
                for (int i = 0; i < r.FieldCount; i++)
                    if (string.Equals(r.GetName(i), map.Key.Column, StringComparison.OrdinalIgnoreCase))
                    {
                        var k = map.Type.FullName + "|" + EntityMap.KeyString(EntityMap.ConvertTo(r.IsDBNull(i) ? null : r.GetValue(i), map.Key.Property.PropertyType));
                        if (ByKey.TryGetValue(k, out var t) && t.State != EntityState.Deleted) return t.Entity;
                        break;
                    }
            }
            var e = Proxies.Create(map.Type, this);
            for (int i = 0; i < r.FieldCount; i++)
            {
                var c = map.ColumnOf(r.GetName(i));
                if (c == null) continue;
                object v;
                try { v = r.IsDBNull(i) ? null : r.GetValue(i); }
                catch (InvalidCastException) { v = null; }
                c.Set(e, v);
            }
            if (track) Track(e, EntityState.Unchanged);
            return e;
        }

        internal List<object> Load(EntityMap map, string where, IList<object> args, bool track)
        {
            var list = new List<object>();
            using (var cn = Open())
            using (var cmd = cn.CreateCommand())
            {
                cmd.CommandText = "SELECT * FROM `" + map.Table + "`" + (string.IsNullOrEmpty(where) ? "" : " WHERE " + where) + " ORDER BY `" + map.Key.Column + "`";
                if (args != null) for (int i = 0; i < args.Count; i++) cmd.Parameters.AddWithValue("@w" + i, DbValue(args[i]));
                using (var r = cmd.ExecuteReader())
                    while (r.Read()) list.Add(Materialize(map, r, track));
            }
            return list;
        }

        internal static object DbValue(object v)
        {
            if (v == null) return DBNull.Value;
            if (v.GetType().IsEnum) return Convert.ToInt64(v);
            return v;
        }

        /// <summary>
        /// Only unchanged entities that differ from their snapshot and new children in collections
        /// are noticed; an item removed from a collection changes nothing here, while EF6 also
        /// records such removed relationships and acts on them in SaveChanges.
        /// </summary>
        void DetectChanges()
        {
            foreach (var t in Entries.ToList())
            {
                if (t.State == EntityState.Unchanged)
                    foreach (var c in t.Map.Columns)
                        if (!Equals(c.Get(t.Entity), t.Original[c.Property.Name])) { t.State = EntityState.Modified; break; }
                if (t.State == EntityState.Deleted) continue;
                foreach (var n in t.Map.Navigations.Where(n => n.IsCollection))
                    if (n.Property.GetValue(t.Entity, null) is Collections.IEnumerable items)
                        foreach (var child in items)
                            if (child != null && Find(child) == null) Track(child, EntityState.Added);
            }
        }

        /// <summary>
        /// Affected rows are only summed: an UPDATE or DELETE that matches no row raises nothing
        /// and no validation runs, whereas EF6 throws DbUpdateConcurrencyException for such a row
        /// and validates entities before saving when ValidateOnSaveEnabled is set.
        /// </summary>
        public virtual int SaveChanges()
        {
            Proxies.Off++; // reading the navigations here loads nothing
            try { return Save(); } finally { Proxies.Off--; }
        }

        int Save()
        {
            if (Configuration.AutoDetectChangesEnabled) DetectChanges();
            int n = 0;
            using (var cn = Open())
            using (var tx = cn.BeginTransaction())
            {
                var done = new HashSet<Tracked>();
                // which tracked entity holds each entity in one of its collections
                var owners = new Dictionary<object, List<KeyValuePair<Tracked, NavMap>>>(new SameObject());
                foreach (var o in Entries.Where(o => o.State != EntityState.Deleted))
                    foreach (var nav in o.Map.Navigations.Where(x => x.IsCollection && x.Fk != null))
                        if (nav.Property.GetValue(o.Entity, null) is Collections.IEnumerable items)
                            foreach (var i in items)
                                if (i != null)
                                {
                                    if (!owners.TryGetValue(i, out var l)) owners[i] = l = new List<KeyValuePair<Tracked, NavMap>>();
                                    l.Add(new KeyValuePair<Tracked, NavMap>(o, nav));
                                }
                foreach (var t in Entries.Where(e => e.State == EntityState.Added).ToList()) n += Insert(cn, tx, t, done, owners);
                foreach (var t in Entries.Where(e => e.State == EntityState.Modified).ToList()) n += Update(cn, tx, t);
                foreach (var t in Entries.Where(e => e.State == EntityState.Deleted).ToList())
                {
                    using (var cmd = new MySqlCommand("DELETE FROM `" + t.Map.Table + "` WHERE `" + t.Map.Key.Column + "`=@k", cn, tx))
                    {
                        cmd.Parameters.AddWithValue("@k", DbValue(t.Original != null ? t.Original[t.Map.Key.Property.Name] : t.Map.Key.Get(t.Entity)));
                        n += cmd.ExecuteNonQuery();
                    }
                }
                tx.Commit();
            }
            foreach (var t in Entries.ToList())
            {
                if (t.State == EntityState.Deleted) Detach(t);
                else if (t.State != EntityState.Unchanged) Track(t.Entity, EntityState.Unchanged);
            }
            return n;
        }

        int Insert(MySqlConnection cn, MySqlTransaction tx, Tracked t, HashSet<Tracked> done, Dictionary<object, List<KeyValuePair<Tracked, NavMap>>> owners)
        {
            if (!done.Add(t)) return 0;
            int n = 0;
            // principals first, then the foreign keys that point at them
            foreach (var nav in t.Map.Navigations.Where(x => !x.IsCollection && x.Fk != null))
            {
                var target = nav.Property.GetValue(t.Entity, null);
                if (target == null) continue;
                var tt = Find(target);
                if (tt != null && tt.State == EntityState.Added) n += Insert(cn, tx, tt, done, owners);
                nav.Fk.Set(t.Entity, EntityMap.Of(target.GetType()).Key.Get(target));
            }
            if (owners.TryGetValue(t.Entity, out var held))
                foreach (var h in held)
                {
                    if (h.Key == t) continue;
                    if (h.Key.State == EntityState.Added) n += Insert(cn, tx, h.Key, done, owners);
                    h.Value.Fk.Set(t.Entity, h.Key.Map.Key.Get(h.Key.Entity));
                }
            // the table's auto-increment column is left to the database when it is the key or not set
            var auto = t.Map.ColumnOf(AutoColumn(t.Map));
            var cols = t.Map.Columns.Where(c => !(c == auto && (c == t.Map.Key || EntityMap.IsDefaultKey(c.Get(t.Entity))))).ToList();
            using (var cmd = new MySqlCommand("INSERT INTO `" + t.Map.Table + "` (" + string.Join(",", cols.Select(c => "`" + c.Column + "`")) +
                ") VALUES (" + string.Join(",", cols.Select((c, i) => "@p" + i)) + ")", cn, tx))
            {
                for (int i = 0; i < cols.Count; i++) cmd.Parameters.AddWithValue("@p" + i, DbValue(cols[i].Get(t.Entity)));
                n += cmd.ExecuteNonQuery();
                if (auto != null && !cols.Contains(auto)) auto.Set(t.Entity, cmd.LastInsertedId);
            }
            return n;
        }

        static readonly Dictionary<string, string> autoColumns = new Dictionary<string, string>();

        internal string AutoColumn(EntityMap map)
        {
            var k = ConnectionString + "|" + map.Table;
            lock (autoColumns) if (autoColumns.TryGetValue(k, out var a)) return a;
            var found = "";
            using (var cn = Open())
            using (var cmd = new MySqlCommand("SHOW COLUMNS FROM `" + map.Table + "`", cn))
            using (var r = cmd.ExecuteReader())
                while (r.Read()) if (Convert.ToString(r.GetValue(5)).Contains("auto_increment")) found = r.GetString(0);
            lock (autoColumns) autoColumns[k] = found;
            return found;
        }

        int Update(MySqlConnection cn, MySqlTransaction tx, Tracked t)
        {
            var cols = t.Map.Columns.Where(c => c != t.Map.Key && (t.Original == null || !Equals(c.Get(t.Entity), t.Original[c.Property.Name]))).ToList();
            if (cols.Count == 0) return 0;
            using (var cmd = new MySqlCommand("UPDATE `" + t.Map.Table + "` SET " + string.Join(",", cols.Select((c, i) => "`" + c.Column + "`=@p" + i)) +
                " WHERE `" + t.Map.Key.Column + "`=@k", cn, tx))
            {
                for (int i = 0; i < cols.Count; i++) cmd.Parameters.AddWithValue("@p" + i, DbValue(cols[i].Get(t.Entity)));
                cmd.Parameters.AddWithValue("@k", DbValue(t.Original != null ? t.Original[t.Map.Key.Property.Name] : t.Map.Key.Get(t.Entity)));
                return cmd.ExecuteNonQuery();
            }
        }

        // Fills the navigation nav of the given entities (all of nav's declaring type) from the database.
        internal List<object> LoadNavigation(NavMap nav, EntityMap owner, List<object> entities, bool track)
        {
            var tm = EntityMap.Of(nav.Target);
            var found = new List<object>();
            foreach (var e in entities) Proxies.Loaded(e, nav.Property.Name);
            if (nav.Fk == null || entities.Count == 0) return found;
            var col = nav.IsCollection ? nav.Fk : tm.Key;
            var keys = entities.Select(e => nav.IsCollection ? owner.Key.Get(e) : nav.Fk.Get(e)).Where(k => !EntityMap.IsDefaultKey(k))
                .GroupBy(EntityMap.KeyString).Select(g => g.First()).ToList();
            for (int i = 0; i < keys.Count; i += 500)
            {
                var part = keys.Skip(i).Take(500).ToList();
                found.AddRange(Load(tm, "`" + col.Column + "` IN (" + string.Join(",", part.Select((k, j) => "@w" + j)) + ")", part, track));
            }
            var index = found.GroupBy(f => EntityMap.KeyString(col.Get(f))).ToDictionary(g => g.Key, g => g.ToList());
            foreach (var e in entities)
            {
                var k = EntityMap.KeyString(nav.IsCollection ? owner.Key.Get(e) : nav.Fk.Get(e));
                index.TryGetValue(k ?? "", out var match);
                if (nav.IsCollection)
                {
                    var list = nav.Property.GetValue(e, null);
                    if (list == null || list.GetType().IsArray)
                    {
                        list = Activator.CreateInstance(nav.Property.PropertyType.IsInterface
                            ? typeof(List<>).MakeGenericType(nav.Target) : nav.Property.PropertyType);
                        nav.Property.SetValue(e, list, null);
                    }
                    var add = list.GetType().GetMethod("Add", new[] { nav.Target });
                    var has = ((Collections.IEnumerable)list).Cast<object>().ToList();
                    if (match != null) foreach (var m in match) if (!has.Any(h => ReferenceEquals(h, m))) add.Invoke(list, new[] { m });
                }
                else if (match != null) nav.Property.SetValue(e, match[0], null);
            }
            return found;
        }

        public void Dispose() => Dispose(true);
        protected virtual void Dispose(bool disposing) { Entries.Clear(); ByKey.Clear(); byEntity.Clear(); }
    }

    internal sealed class SameObject : IEqualityComparer<object>
    {
        public new bool Equals(object a, object b) => ReferenceEquals(a, b);
        public int GetHashCode(object o) => Runtime.CompilerServices.RuntimeHelpers.GetHashCode(o);
    }

    public class DbContextConfiguration
    {
        public bool ValidateOnSaveEnabled { get; set; } = true;
        public bool LazyLoadingEnabled { get; set; } = true;
        public bool ProxyCreationEnabled { get; set; } = true;
        public bool AutoDetectChangesEnabled { get; set; } = true;
    }

    public class Database
    {
        readonly DbContext ctx;
        internal Database(DbContext ctx) { this.ctx = ctx; }

        /// <summary>
        /// The strategy is dropped, so no initializer ever runs; EF6 keeps it and runs it the first
        /// time the context's model is used.
        /// </summary>
        public static void SetInitializer<TContext>(IDatabaseInitializer<TContext> strategy) where TContext : DbContext { }

        /// <summary>
        /// Each read gives a new, unopened connection, whereas EF6 gives back the one connection
        /// the context itself uses.
        /// </summary>
        public DbConnection Connection => new MySqlConnection(ctx.ConnectionString);

        // EF6 form: {0}, {1}… take the values given; DbParameter objects go in as they are.
        static MySqlCommand Command(MySqlConnection cn, string sql, object[] parameters)
        {
            var cmd = cn.CreateCommand();
            parameters = parameters ?? new object[0];
            for (int i = 0; i < parameters.Length; i++)
            {
                if (parameters[i] is DbParameter dp) { cmd.Parameters.Add(dp); continue; }
                sql = sql.Replace("{" + i + "}", "@p" + i);
                cmd.Parameters.AddWithValue("@p" + i, DbContext.DbValue(parameters[i]));
            }
            cmd.CommandText = sql;
            return cmd;
        }

        /// <summary>
        /// The command runs with no transaction, while EF6 by default wraps ExecuteSqlCommand in
        /// one when none is open.
        /// </summary>
        public int ExecuteSqlCommand(string sql, params object[] parameters)
        {
            using (var cn = ctx.Open())
            using (var cmd = Command(cn, sql, parameters))
                return cmd.ExecuteNonQuery();
        }

        /// <summary>
        /// Rows are read at once here; EF6 defers the query and runs it again each time the result
        /// is enumerated.
        /// </summary>
        public DbRawSqlQuery<TElement> SqlQuery<TElement>(string sql, params object[] parameters)
        {
            var list = new List<TElement>();
            using (var cn = ctx.Open())
            using (var cmd = Command(cn, sql, parameters))
            using (var r = cmd.ExecuteReader())
                while (r.Read())
                {
                    if (EntityMap.IsScalar(typeof(TElement)))
                        list.Add((TElement)EntityMap.ConvertTo(r.IsDBNull(0) ? null : r.GetValue(0), typeof(TElement)));
                    else
                    {
                        var e = Activator.CreateInstance<TElement>();
                        for (int i = 0; i < r.FieldCount; i++)
                        {
                            var p = typeof(TElement).GetProperty(r.GetName(i), BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                            if (p != null && p.CanWrite) p.SetValue(e, EntityMap.ConvertTo(r.IsDBNull(i) ? null : r.GetValue(i), p.PropertyType), null);
                        }
                        list.Add(e);
                    }
                }
            return new DbRawSqlQuery<TElement>(list);
        }
    }
}

namespace System.Data.Entity.Infrastructure
{
    public class DbRawSqlQuery<TElement> : IEnumerable<TElement>
    {
        readonly List<TElement> rows;
        internal DbRawSqlQuery(List<TElement> rows) { this.rows = rows; }
        public List<TElement> ToList() => new List<TElement>(rows);
        public IEnumerator<TElement> GetEnumerator() => rows.GetEnumerator();
        Collections.IEnumerator Collections.IEnumerable.GetEnumerator() => rows.GetEnumerator();
    }

    public class DbEntityEntry<TEntity> where TEntity : class
    {
        readonly DbContext ctx;
        internal DbEntityEntry(DbContext ctx, TEntity entity) { this.ctx = ctx; Entity = entity; }
        public TEntity Entity { get; }

        public EntityState State
        {
            get => ctx.Find(Entity)?.State ?? EntityState.Detached;
            set
            {
                var t = ctx.Find(Entity);
                if (value == EntityState.Detached) { if (t != null) ctx.Detach(t); return; }
                if (t == null) { t = ctx.Track(Entity, EntityState.Unchanged); if (value == EntityState.Modified) t.Original = null; }
                t.State = value;
            }
        }

        public DbCollectionEntry Collection<TElement>(Expression<Func<TEntity, ICollection<TElement>>> navigationProperty) =>
            new DbCollectionEntry(ctx, Entity, ((MemberExpression)navigationProperty.Body).Member.Name);
        /// <summary>
        /// Reference returns a DbCollectionEntry here, where EF6 returns a DbReferenceEntry; Load
        /// goes through the same LoadNavigation path for both.
        /// </summary>
        public DbCollectionEntry Reference<TProperty>(Expression<Func<TEntity, TProperty>> navigationProperty) where TProperty : class =>
            new DbCollectionEntry(ctx, Entity, ((MemberExpression)navigationProperty.Body).Member.Name);
    }

    public class DbCollectionEntry
    {
        readonly DbContext ctx; readonly object entity; readonly string name;
        internal DbCollectionEntry(DbContext ctx, object entity, string name) { this.ctx = ctx; this.entity = entity; this.name = name; }
        /// <summary>
        /// An entity the context does not track is still loaded, untracked; EF6 throws
        /// InvalidOperationException for Load on a detached entity.
        /// </summary>
        public void Load()
        {
            var map = EntityMap.Of(entity.GetType());
            var nav = map.Navigations.First(n => n.Property.Name == name);
            ctx.LoadNavigation(nav, map, new List<object> { entity }, ctx.Find(entity) != null);
        }
    }
}
