// Stand-in for Entity Framework 6 (System.Data.Entity.DbSet<T>, DbQuery<T>, QueryableExtensions,
// System.Data.Entity.Migrations.DbSetMigrationsExtensions): LINQ over the rows of the entity's table.
// A query loads its table's rows (narrowed in SQL by the simple conditions of a predicate applied
// straight to the set), the navigations it names or Includes, then runs as LINQ to Objects with
// the database's rules for comparisons (SqlRules).
using System.Collections;
using System.Collections.Generic;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Linq.Expressions;
using System.Reflection;

namespace System.Data.Entity.Infrastructure
{
    internal interface IRootSet { DbContext Context { get; } Type ElementType { get; } }

    public class DbQuery<TResult> : IOrderedQueryable<TResult>
    {
        internal DbQuery(IQueryProvider provider, Expression expression) { Provider = provider; Expression = expression; }
        public Expression Expression { get; protected set; }
        public IQueryProvider Provider { get; protected set; }
        public Type ElementType => typeof(TResult);
        public virtual IEnumerator<TResult> GetEnumerator() => Provider.Execute<IEnumerable<TResult>>(Expression).GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
        public DbQuery<TResult> AsNoTracking() => (DbQuery<TResult>)QueryableExtensions.AsNoTracking(this);
        public DbQuery<TResult> Include(string path) => (DbQuery<TResult>)QueryableExtensions.Include(this, path);
    }

    internal sealed class QueryProvider : IQueryProvider
    {
        readonly DbContext ctx;
        public QueryProvider(DbContext ctx) { this.ctx = ctx; }

        public IQueryable CreateQuery(Expression expression)
        {
            var t = EntityMap.ElementType(expression.Type) ?? expression.Type;
            return (IQueryable)Activator.CreateInstance(typeof(DbQuery<>).MakeGenericType(t), BindingFlags.NonPublic | BindingFlags.Instance, null, new object[] { this, expression }, null);
        }
        public IQueryable<TElement> CreateQuery<TElement>(Expression expression) => new DbQuery<TElement>(this, expression);
        public object Execute(Expression expression) => new Runner(ctx).Run(expression);
        public TResult Execute<TResult>(Expression expression) => (TResult)new Runner(ctx).Run(expression);
    }

    internal sealed class Runner : ExpressionVisitor
    {
        readonly DbContext ctx;
        bool noTracking;
        readonly List<PropertyInfo> navs = new List<PropertyInfo>();
        readonly Dictionary<IRootSet, List<object>> loaded = new Dictionary<IRootSet, List<object>>();
        readonly Dictionary<IRootSet, LambdaExpression> filters = new Dictionary<IRootSet, LambdaExpression>();
        readonly HashSet<IRootSet> seen = new HashSet<IRootSet>(), shared = new HashSet<IRootSet>();
        static readonly string[] predicateMethods = { "Where", "First", "FirstOrDefault", "Single", "SingleOrDefault", "Any", "Count", "LongCount" };

        public Runner(DbContext ctx) { this.ctx = ctx; }

        public object Run(Expression e)
        {
            new Scan(this).Visit(e);
            var body = new SqlRules().Visit(Visit(e));
            LoadNavigations();
            return Expression.Lambda(body).Compile().DynamicInvoke();
        }

        // first pass: AsNoTracking, Include paths, navigations named in lambdas, predicates straight on a set
        sealed class Scan : ExpressionVisitor
        {
            readonly Runner r;
            public Scan(Runner r) { this.r = r; }
            protected override Expression VisitMethodCall(MethodCallExpression m)
            {
                if (m.Method.DeclaringType == typeof(QueryableExtensions))
                {
                    if (m.Method.Name == "AsNoTracking") r.noTracking = true;
                    else if (m.Method.Name == "Include" && m.Arguments[1] is ConstantExpression c && c.Value is string path)
                    {
                        var t = EntityMap.ElementType(m.Arguments[0].Type);
                        foreach (var part in path.Split('.'))
                        {
                            var p = t?.GetProperty(part, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                            if (p == null) break;
                            r.navs.Add(p);
                            t = EntityMap.ElementType(p.PropertyType) ?? p.PropertyType;
                        }
                    }
                }
                else if (m.Method.DeclaringType == typeof(Queryable) && predicateMethods.Contains(m.Method.Name) && m.Arguments.Count == 2)
                {
                    var src = Strip(m.Arguments[0]);
                    if (src is ConstantExpression c && c.Value is IRootSet root && !r.filters.ContainsKey(root) && Unquote(m.Arguments[1]) is LambdaExpression l)
                        r.filters[root] = l;
                }
                return base.VisitMethodCall(m);
            }
            protected override Expression VisitConstant(ConstantExpression node)
            {
                // a set used twice in one query is loaded whole
                if (node.Value is IRootSet root && !r.seen.Add(root)) r.shared.Add(root);
                return node;
            }
            protected override Expression VisitMember(MemberExpression node)
            {
                if (node.Member is PropertyInfo p && node.Expression != null && !EntityMap.IsScalar(p.PropertyType) &&
                    EntityMap.IsEntityType(EntityMap.ElementType(p.PropertyType) ?? p.PropertyType))
                    r.navs.Add(p);
                return base.VisitMember(node);
            }
        }

        static Expression Strip(Expression e)
        {
            while (e is MethodCallExpression m && m.Method.DeclaringType == typeof(QueryableExtensions)) e = m.Arguments[0];
            return e;
        }

        static Expression Unquote(Expression e)
        {
            while (e.NodeType == ExpressionType.Quote) e = ((UnaryExpression)e).Operand;
            return e;
        }

        protected override Expression VisitMethodCall(MethodCallExpression m)
        {
            if (m.Method.DeclaringType == typeof(QueryableExtensions)) return Visit(m.Arguments[0]);
            return base.VisitMethodCall(m);
        }

        protected override Expression VisitConstant(ConstantExpression c)
        {
            if (c.Value is IRootSet root)
            {
                if (!loaded.TryGetValue(root, out var rows))
                {
                    var map = EntityMap.Of(root.ElementType);
                    var where = new List<string>(); var args = new List<object>();
                    if (!shared.Contains(root) && filters.TryGetValue(root, out var l)) SqlFilter.Build(map, l, where, args);
                    loaded[root] = rows = ctx.Load(map, string.Join(" AND ", where), args, !noTracking);
                    // entities added to the context but not yet saved are not seen by a query, as in EF
                }
                var list = (IList)Activator.CreateInstance(typeof(List<>).MakeGenericType(root.ElementType));
                foreach (var o in rows) list.Add(o);
                return Expression.Constant(Queryable.AsQueryable((IEnumerable)list), typeof(IQueryable<>).MakeGenericType(root.ElementType));
            }
            return base.VisitConstant(c);
        }

        void LoadNavigations()
        {
            var byType = new List<object>();
            foreach (var v in loaded.Values) byType.AddRange(v);
            var done = new HashSet<string>();
            bool more = true;
            while (more)
            {
                more = false;
                foreach (var p in navs.Distinct().ToList())
                {
                    var owners = byType.Where(o => p.DeclaringType.IsInstanceOfType(o)).Distinct().ToList();
                    if (owners.Count == 0) continue;
                    var map = EntityMap.Of(owners[0].GetType());
                    var nav = map.Navigations.FirstOrDefault(n => n.Property.Name == p.Name);
                    if (nav == null) continue;
                    var todo = owners.Where(o => done.Add(p.Name + "|" + p.DeclaringType.FullName + "|" + System.Runtime.CompilerServices.RuntimeHelpers.GetHashCode(o))).ToList();
                    if (todo.Count == 0) continue;
                    var found = ctx.LoadNavigation(nav, map, todo, !noTracking);
                    byType.AddRange(found);
                    more = true;
                }
            }
        }
    }

    // A predicate runs in memory as MariaDB runs it under EF6: a comparison with NULL is NULL and a
    // NULL condition is false (VB's nullable comparisons would throw), a comparison with the Nothing
    // literal is IS [NOT] NULL, text compares without regard to case (the tables' collation; Nothing
    // stays equal to "" as in VB) and StartsWith/EndsWith/Contains on NULL are false, as LIKE is.
    internal sealed class SqlRules : ExpressionVisitor
    {
        static readonly MethodInfo compare = typeof(SqlRules).GetMethod(nameof(Compare), BindingFlags.NonPublic | BindingFlags.Static);
        static readonly MethodInfo like = typeof(SqlRules).GetMethod(nameof(Like), BindingFlags.NonPublic | BindingFlags.Static);

        static int Compare(string a, string b) => string.Compare(a ?? "", b ?? "", StringComparison.OrdinalIgnoreCase);

        static bool Like(string a, string b, string how) =>
            a != null && b != null && (how == "StartsWith" ? a.StartsWith(b, StringComparison.OrdinalIgnoreCase)
                : how == "EndsWith" ? a.EndsWith(b, StringComparison.OrdinalIgnoreCase) : a.IndexOf(b, StringComparison.OrdinalIgnoreCase) >= 0);

        static bool IsNull(Expression e)
        {
            while (e.NodeType == ExpressionType.Convert) e = ((UnaryExpression)e).Operand;
            return e is ConstantExpression c && c.Value == null;
        }

        protected override Expression VisitUnary(UnaryExpression u)
        {
            if (u.NodeType == ExpressionType.Convert && u.Type == typeof(bool) && u.Operand.Type == typeof(bool?))
                return Expression.Coalesce(Visit(u.Operand), Expression.Constant(false));
            return base.VisitUnary(u);
        }

        protected override Expression VisitBinary(BinaryExpression b)
        {
            if ((b.NodeType == ExpressionType.Equal || b.NodeType == ExpressionType.NotEqual) && b.IsLiftedToNull && (IsNull(b.Left) || IsNull(b.Right)))
                return Expression.Convert(Expression.MakeBinary(b.NodeType, Visit(b.Left), Visit(b.Right), false, b.Method), b.Type);
            return base.VisitBinary(b);
        }

        protected override Expression VisitMethodCall(MethodCallExpression m)
        {
            var a = m.Arguments;
            if (m.Method.Name == "CompareString" && m.Method.DeclaringType.FullName == "Microsoft.VisualBasic.CompilerServices.Operators" ||
                m.Method.DeclaringType == typeof(string) && m.Method.Name == "Compare" && a.Count == 2)
                return Expression.Call(compare, Visit(a[0]), Visit(a[1]));
            if (m.Method.DeclaringType == typeof(string) && a.Count == 1 && a[0].Type == typeof(string) && m.Object != null)
            {
                if (m.Method.Name == "CompareTo") return Expression.Call(compare, Visit(m.Object), Visit(a[0]));
                if (m.Method.Name == "Equals") return Expression.Equal(Expression.Call(compare, Visit(m.Object), Visit(a[0])), Expression.Constant(0));
                if (m.Method.Name == "StartsWith" || m.Method.Name == "EndsWith" || m.Method.Name == "Contains")
                    return Expression.Call(like, Visit(m.Object), Visit(a[0]), Expression.Constant(m.Method.Name));
            }
            if (m.Method.DeclaringType == typeof(string) && m.Method.Name == "Equals" && m.Object == null && a.Count == 2)
                return Expression.Equal(Expression.Call(compare, Visit(a[0]), Visit(a[1])), Expression.Constant(0));
            return base.VisitMethodCall(m);
        }
    }

    // The simple conditions (column op value, joined by And) of a predicate, as SQL; the predicate
    // still runs in memory afterwards, so leaving a condition out only loads more rows.
    internal static class SqlFilter
    {
        public static void Build(EntityMap map, LambdaExpression l, List<string> where, List<object> args)
        {
            try { Walk(map, l.Parameters[0], l.Body, where, args); } catch { where.Clear(); args.Clear(); }
        }

        static Expression Bare(Expression e)
        {
            while (e.NodeType == ExpressionType.Convert || e.NodeType == ExpressionType.ConvertChecked) e = ((UnaryExpression)e).Operand;
            return e;
        }

        static void Walk(EntityMap map, ParameterExpression p, Expression e, List<string> where, List<object> args)
        {
            e = Bare(e);
            if ((e.NodeType == ExpressionType.AndAlso || e.NodeType == ExpressionType.And) && e is BinaryExpression a &&
                (Nullable.GetUnderlyingType(a.Type) ?? a.Type) == typeof(bool))
            {
                Walk(map, p, a.Left, where, args); Walk(map, p, a.Right, where, args); return;
            }
            if (!(e is BinaryExpression b)) return;
            string op;
            switch (b.NodeType)
            {
                case ExpressionType.Equal: op = "="; break;
                case ExpressionType.LessThan: op = "<"; break;
                case ExpressionType.LessThanOrEqual: op = "<="; break;
                case ExpressionType.GreaterThan: op = ">"; break;
                case ExpressionType.GreaterThanOrEqual: op = ">="; break;
                default: return;
            }
            Expression left = Bare(b.Left), right = Bare(b.Right);
            // Visual Basic compares strings through Operators.CompareString(a, b, textCompare) = 0
            if (left is MethodCallExpression mc && mc.Method.Name == "CompareString" && right is ConstantExpression z && Equals(z.Value, 0))
            {
                if (mc.Arguments.Count == 3 && !(Bare(mc.Arguments[2]) is ConstantExpression tc && Equals(tc.Value, false))) return;
                left = Bare(mc.Arguments[0]); right = Bare(mc.Arguments[1]);
            }
            if (!(left is MemberExpression me && me.Expression == p))
            {
                if (right is MemberExpression me2 && me2.Expression == p)
                {
                    var t = left; left = right; right = t;
                    op = op == "<" ? ">" : op == ">" ? "<" : op == "<=" ? ">=" : op == ">=" ? "<=" : op;
                }
                else return;
            }
            var col = map.Columns.FirstOrDefault(c => c.Property.Name == ((MemberExpression)left).Member.Name);
            if (col == null || new Finder(p).Has(right)) return;
            var v = Expression.Lambda(right).Compile().DynamicInvoke();
            if (v == null || v is string s && s.Length == 0) return; // Nothing and "" match each other in VB
            var u = Nullable.GetUnderlyingType(col.Property.PropertyType) ?? col.Property.PropertyType;
            if (u == typeof(string) && op != "=") return;
            if (u == typeof(bool) || u == typeof(float) || u == typeof(double)) return;
            where.Add("`" + col.Column + "`" + op + "@w" + args.Count);
            args.Add(v);
        }

        sealed class Finder : ExpressionVisitor
        {
            readonly ParameterExpression p; bool found;
            public Finder(ParameterExpression p) { this.p = p; }
            public bool Has(Expression e) { Visit(e); return found; }
            protected override Expression VisitParameter(ParameterExpression node) { if (node == p) found = true; return node; }
            protected override Expression VisitLambda<T>(Expression<T> node) { found = true; return node; }
        }
    }
}

namespace System.Data.Entity
{
    public interface IDbSet<TEntity> : IQueryable<TEntity> where TEntity : class
    {
        TEntity Add(TEntity entity);
        TEntity Remove(TEntity entity);
        TEntity Find(params object[] keyValues);
    }

    public class DbSet<TEntity> : DbQuery<TEntity>, IDbSet<TEntity>, IRootSet where TEntity : class
    {
        internal DbSet(DbContext ctx) : base(new QueryProvider(ctx), null)
        {
            Context = ctx;
            Expression = Expression.Constant(this);
        }
        public DbContext Context { get; }
        Type IRootSet.ElementType => typeof(TEntity);
        internal EntityMap Map => EntityMap.Of(typeof(TEntity));

        public virtual TEntity Add(TEntity entity)
        {
            var t = Context.Find(entity);
            if (t == null || t.State != EntityState.Deleted) Context.Track(entity, EntityState.Added);
            else t.State = EntityState.Modified;
            return entity;
        }

        public virtual IEnumerable<TEntity> AddRange(IEnumerable<TEntity> entities)
        {
            var l = entities.ToList();
            foreach (var e in l) Add(e);
            return l;
        }

        public virtual TEntity Remove(TEntity entity)
        {
            // An entity the context does not track is attached here and then marked Deleted,
            // whereas EF6 throws an InvalidOperationException for an entity that is not already in
            // the context.
            var t = Context.Find(entity);
            if (t != null && t.State == EntityState.Added) Context.Detach(t);
            else (t ?? Context.Track(entity, EntityState.Unchanged)).State = EntityState.Deleted;
            return entity;
        }

        public virtual IEnumerable<TEntity> RemoveRange(IEnumerable<TEntity> entities)
        {
            var l = entities.ToList();
            foreach (var e in l) Remove(e);
            return l;
        }

        public virtual TEntity Attach(TEntity entity) { Context.Track(entity, EntityState.Unchanged); return entity; }

        /// <summary>
        /// Always builds a plain instance of TEntity, whereas EF6 may return a change-tracking or
        /// lazy-loading proxy when proxy creation is enabled.
        /// </summary>
        public virtual TEntity Create() => Activator.CreateInstance<TEntity>();

        /// <summary>
        /// Only the first key value is used and the rest are ignored; EF6 checks the number of
        /// values against the entity's key and throws an ArgumentException when they differ.
        /// </summary>
        public virtual TEntity Find(params object[] keyValues)
        {
            var key = EntityMap.ConvertTo(keyValues[0], Map.Key.Property.PropertyType);
            if (Context.ByKey.TryGetValue(typeof(TEntity).FullName + "|" + EntityMap.KeyString(key), out var t))
                return t.State == EntityState.Deleted ? null : (TEntity)t.Entity;
            foreach (var e in Context.Entries.Where(x => x.State == EntityState.Added && x.Entity is TEntity))
                if (EntityMap.KeyString(Map.Key.Get(e.Entity)) == EntityMap.KeyString(key)) return (TEntity)e.Entity;
            return (TEntity)Context.Load(Map, "`" + Map.Key.Column + "`=@w0", new[] { key }, true).FirstOrDefault();
        }

        /// <summary>
        /// Builds a new list on each read, a snapshot of the tracked entities that are not Deleted,
        /// whereas EF6 returns an ObservableCollection that stays in step with the context.
        /// </summary>
        public IList<TEntity> Local => Context.Entries.Where(e => e.State != EntityState.Deleted && e.Entity is TEntity).Select(e => (TEntity)e.Entity).ToList();
    }

    public static class QueryableExtensions
    {
        static readonly MethodInfo includeString = typeof(QueryableExtensions).GetMethods().First(m => m.Name == "Include" && m.GetParameters()[1].ParameterType == typeof(string) && m.IsGenericMethod);
        static readonly MethodInfo noTracking = typeof(QueryableExtensions).GetMethods().First(m => m.Name == "AsNoTracking" && m.IsGenericMethod);

        public static IQueryable<T> Include<T>(this IQueryable<T> source, string path) =>
            source.Provider is QueryProvider ? source.Provider.CreateQuery<T>(Expression.Call(includeString.MakeGenericMethod(typeof(T)), source.Expression, Expression.Constant(path))) : source;

        public static IQueryable<T> Include<T, TProperty>(this IQueryable<T> source, Expression<Func<T, TProperty>> path) =>
            Include(source, PathOf(path.Body));

        public static IQueryable<T> AsNoTracking<T>(this IQueryable<T> source) =>
            source.Provider is QueryProvider ? source.Provider.CreateQuery<T>(Expression.Call(noTracking.MakeGenericMethod(typeof(T)), source.Expression)) : source;

        public static void Load(this IQueryable source) { foreach (var _ in source) { } }

        // x.A.B → "A.B"; x.A.Select(y => y.B) → "A.B"
        static string PathOf(Expression e)
        {
            while (e.NodeType == ExpressionType.Convert) e = ((UnaryExpression)e).Operand;
            if (e is MemberExpression m) { var head = m.Expression is ParameterExpression ? "" : PathOf(m.Expression); return head == "" ? m.Member.Name : head + "." + m.Member.Name; }
            if (e is MethodCallExpression c && c.Method.Name == "Select" && c.Arguments.Count == 2)
            {
                var l = (LambdaExpression)(c.Arguments[1] is UnaryExpression u ? u.Operand : c.Arguments[1]);
                return PathOf(c.Arguments[0]) + "." + PathOf(l.Body);
            }
            if (e is ParameterExpression) return "";
            throw new ArgumentException("The Include path expression must refer to a navigation property defined on the type.");
        }
    }
}

namespace System.Data.Entity.Migrations
{
    public static class DbSetMigrationsExtensions
    {
        // Adds each entity, or copies its values onto the stored row with the same key.
        public static void AddOrUpdate<TEntity>(this IDbSet<TEntity> set, params TEntity[] entities) where TEntity : class
        {
            var s = (DbSet<TEntity>)set;
            var map = s.Map;
            foreach (var e in entities)
            {
                var k = map.Key.Get(e);
                var existing = EntityMap.IsDefaultKey(k) ? null : s.Find(k);
                if (existing == null) { s.Add(e); continue; }
                if (ReferenceEquals(existing, e)) continue;
                var auto = map.ColumnOf(s.Context.AutoColumn(map));
                foreach (var c in map.Columns)
                    if (!(c == auto && EntityMap.IsDefaultKey(c.Get(e)))) c.Set(existing, c.Get(e));
            }
        }
    }
}
