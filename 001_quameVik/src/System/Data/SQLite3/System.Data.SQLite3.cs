/*
 * Provides ADO.NET-style types for a SQLite data layer: an execution exception with a busy
 * subtype, a parameter object, a parameter collection that exposes the list and name-lookup
 * interfaces, a transaction that pairs a connection with an isolation level, and a class
 * attribute. Each type's static constructor calls
 * pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN, so that call runs once per type before the
 * type is first used. The parameter and transaction properties are plain holders: a value set
 * through one is read back unchanged, with no validation.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.Common;
using System.Runtime.CompilerServices;

namespace System.Data.SQLite3
{
	/// <summary>
	/// Because this derives from ApplicationException and SQLiteBusyException derives from it, a
	/// catch for SQLiteExecutionException also catches busy errors, and a catch for
	/// ApplicationException catches both.
	/// </summary>
	public class SQLiteExecutionException : ApplicationException
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteExecutionException()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteExecutionException(string message)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteExecutionException(string message, Exception cause)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void Initialize()
		{
		}

		/// <summary>
		/// Returns true on every call, with no condition checked, as does IsSupported below.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsEnabled()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsSupported()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void Invoke(object a, object b, object c)
		{
		}

		/// <summary>
		/// The runtime runs this before the first instance or static member of the type is used.
		/// Creating a SQLiteBusyException runs the base instance constructor, so it triggers this
		/// static constructor as well as the derived one.
		/// </summary>
		static SQLiteExecutionException()
		{
			pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();
		}
	}
	/// <summary>
	/// As a subclass, a catch block for SQLiteBusyException must come before one for
	/// SQLiteExecutionException. In the reverse order the compiler rejects the second catch as
	/// unreachable.
	/// </summary>
	public class SQLiteBusyException : SQLiteExecutionException
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteBusyException()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteBusyException(string message)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteBusyException(string message, Exception cause)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsBusyEnabled()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsBusySupported()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void InitializeBusy()
		{
		}

		/// <summary>
		/// When the first SQLiteBusyException is created, this runs before the base type's static
		/// constructor, because the derived type initializes first. The shared call therefore runs
		/// once for each of the two types, twice in all.
		/// </summary>
		static SQLiteBusyException()
		{
			pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();
		}
	}
	/// <summary>
	/// Each property reads and writes exactly one private field with no conversion. For example,
	/// setting Size to -1 and then reading it returns -1.
	/// </summary>
	public class SQLiteParameter : IDbDataParameter, IDataParameter
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteParameter()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteParameter(string name)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteParameter(string name, DbType type)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteParameter(string name, object value)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteParameter(string name, DbType type, int size)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteParameter(string name, DbType type, int size, string src_column)
		{
		}

		/// <summary>
		/// The setter stores the value as given. An integer cast to DbType that matches no defined
		/// member is kept unchanged.
		/// </summary>
		public DbType DbType
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return _type;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				_type = value;
			}
		}

		/// <summary>
		/// Any ParameterDirection value is stored without a check, including one cast from an int
		/// that matches no member.
		/// </summary>
		public ParameterDirection Direction
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return _direction;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				_direction = value;
			}
		}

		/// <summary>
		/// Returns true whatever the value or type. There is no setter, so callers cannot change
		/// it.
		/// </summary>
		public bool IsNullable
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return true;
			}
		}

		public string ParameterName
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return _name;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				_name = value;
			}
		}

		/// <summary>
		/// The byte type limits precision to 0 through 255. A larger int must be cast explicitly,
		/// which wraps it; in an unchecked context (byte)300 becomes 44.
		/// </summary>
		public byte Precision
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return _precision;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				_precision = value;
			}
		}

		/// <summary>
		/// Uses a byte like Precision, so the range is also 0 through 255.
		/// </summary>
		public byte Scale
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return _scale;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				_scale = value;
			}
		}

		/// <summary>
		/// An int with no range check, so zero and negative sizes are stored as given.
		/// </summary>
		public int Size
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return _sizeValue;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				_sizeValue = value;
			}
		}

		public string SourceColumn
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return _sourceColumn;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				_sourceColumn = value;
			}
		}

		public DataRowVersion SourceVersion
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return _rowVersion;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				_rowVersion = value;
			}
		}

		/// <summary>
		/// The getter returns the same reference that was set. Null and DBNull.Value are stored as
		/// they are, so a caller can still tell them apart.
		/// </summary>
		public object Value
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return _objValue;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				_objValue = value;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsEnabled()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsSupported()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void Release(object a)
		{
		}

		/// <summary>
		/// Runs once before the first SQLiteParameter is created or a static member such as
		/// IsEnabled is called.
		/// </summary>
		static SQLiteParameter()
		{
			pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();
		}

		private string _name;

		private DbType _type;

		private string _sourceColumn;

		private ParameterDirection _direction;

		private DataRowVersion _rowVersion;

		private object _objValue;

		private byte _precision;

		private byte _scale;

		private int _sizeValue;
	}
	/// <summary>
	/// Provides typed indexers by name and by position alongside the untyped interface members.
	/// Code that holds this class directly sees the SQLiteParameter-returning members; code that
	/// holds an IList or IDataParameterCollection reference reaches the explicit implementations.
	/// </summary>
	public class SQLiteParameterCollection : IDataParameterCollection, IList, ICollection, IEnumerable
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ConnectParameter(object a)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ResetParameters()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private string GetParameterName()
		{
			return null;
		}

		/// <summary>
		/// As an explicit interface implementation, this is reachable only through an IList
		/// reference. A variable of this class's type binds collection[0] to the typed
		/// SQLiteParameter indexer instead.
		/// </summary>
		object IList.this[int index]
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return null;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
			}
		}

		object IDataParameterCollection.this[string parameterName]
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return null;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool IsPrefixedName(string a)
		{
			return true;
		}

		public SQLiteParameter this[string parameterName]
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return null;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
			}
		}

		public SQLiteParameter this[int parameterIndex]
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return null;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
			}
		}

		public int Count
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return 0;
			}
		}

		bool IList.IsFixedSize
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return true;
			}
		}

		bool IList.IsReadOnly
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return true;
			}
		}

		bool ICollection.IsSynchronized
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return true;
			}
		}

		object ICollection.SyncRoot
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return null;
			}
		}

		/// <summary>
		/// Overload resolution picks the narrowest match. A SQLiteParameter argument binds to
		/// Add(SQLiteParameter), and only other object types reach this IList form, which returns
		/// an int index.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public int Add(object value)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteParameter Add(SQLiteParameter param)
		{
			return null;
		}

		/// <summary>
		/// Add("x", 5) binds here because 5 boxes to object. Add("x", DbType.Int32) binds to the
		/// DbType overload below because the enum is an exact match.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteParameter Add(string name, object value)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteParameter Add(string name, DbType type)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Clear()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void CopyTo(Array array, int index)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		bool IList.Contains(object value)
		{
			return true;
		}

		/// <summary>
		/// A bare null literal is ambiguous between this and Contains(SQLiteParameter) and does not
		/// compile. The caller must cast it, for example (string)null, to choose one.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public bool Contains(string parameterName)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public bool Contains(SQLiteParameter param)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public IEnumerator GetEnumerator()
		{
			return null;
		}

		/// <summary>
		/// Explicit, so an int-returning IndexOf(object) appears only through IList. Direct callers
		/// choose between the string and SQLiteParameter overloads.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		int IList.IndexOf(object param)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public int IndexOf(string parameterName)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public int IndexOf(SQLiteParameter param)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Insert(int index, object value)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Remove(object value)
		{
		}

		/// <summary>
		/// RemoveAt has int, string and SQLiteParameter overloads. As with Contains, RemoveAt(null)
		/// is ambiguous between the two reference-type overloads and needs a cast.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void RemoveAt(int index)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void RemoveAt(string parameterName)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void RemoveAt(SQLiteParameter param)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public SQLiteParameterCollection()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsEnabled()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsSupported()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetResource(int a)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static char GetChar(object a, int b)
		{
			return '\0';
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetItem(object a, int b, object c)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetLength(object a)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object Concat(object a, object b)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsKnownName(object a)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsKnownColumn(object a)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsGreater(object a, object b)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void Invoke(object a, object b, object c)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object Sum(object a, object b)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void Release(object a)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void CopyItems(object a, object b, int c)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCount(object a)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void StoreItem(object a, int b, object c)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RemoveItem(object a, int b)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void Initialize()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void Register(object a)
		{
		}

		/// <summary>
		/// Runs once before the first collection is created or any of its static helpers is called.
		/// </summary>
		static SQLiteParameterCollection()
		{
			pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();
		}

		/// <summary>
		/// An ArrayList keeps items in insertion order and allows access by position.
		/// </summary>
		private ArrayList _parameterList;

		private Hashtable _hashed;
	}
	/// <summary>
	/// The constructor is internal, so only code in this assembly can create a transaction. Dispose
	/// is explicit, so it runs through an IDisposable reference, for example at the end of a using
	/// block, and not through a SQLiteTransaction variable.
	/// </summary>
	public class SQLiteTransaction : IDbTransaction, IDisposable
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal SQLiteTransaction()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		void IDisposable.Dispose()
		{
		}

		public IDbConnection Connection
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return _cnn;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// The cast means only a SQLiteConnection or null can be stored. Any other
				// IDbConnection throws InvalidCastException here, and the field keeps its previous
				// value.
				_cnn = (SQLiteConnection)value;
			}
		}

		public IsolationLevel IsolationLevel
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return _isolationLevel;
			}
			// Stores any IsolationLevel value as given, including Unspecified.
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				_isolationLevel = value;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Commit()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Rollback()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void Release(object a)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsEnabled()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsSupported()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetIsolationLevel(object a)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetValue(object a, object b)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDefault(int a)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int ToInt32(object a)
		{
			return 0;
		}

		/// <summary>
		/// Runs once before the first transaction is created or a static member of the type is
		/// used.
		/// </summary>
		static SQLiteTransaction()
		{
			pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();
		}

		/// <summary>
		/// This field is typed as SQLiteConnection even though the Connection property exposes it
		/// as IDbConnection. That is why the property setter casts.
		/// </summary>
		private SQLiteConnection _cnn;

		private IsolationLevel _isolationLevel;

		private bool _innerTransaction;
	}
}
namespace Android.Internal
{
	/// <summary>
	/// AllowMultiple lets one class, struct, enum or interface carry several instances of this
	/// attribute. The compiler rejects it on methods, properties and fields.
	/// </summary>
	[AttributeUsage(AttributeTargets.Class | AttributeTargets.Struct | AttributeTargets.Enum | AttributeTargets.Interface, AllowMultiple = true)]
	[Author("Roe, Jordan")]
	internal class AuthorAttribute : Attribute
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		public AuthorAttribute(string a)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsEnabled()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsSupported()
		{
			return true;
		}

		/// <summary>
		/// Reflection builds attribute instances when they are read, for example through
		/// GetCustomAttributes. This static call therefore runs at the first such read or use of
		/// the type, not when a decorated type is loaded.
		/// </summary>
		static AuthorAttribute()
		{
			pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();
		}
	}
}
